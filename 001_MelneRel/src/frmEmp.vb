Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' The employee screen: lists the employees (the Employee rows that are not vendors), finds one
''' by its ID, and adds, changes, saves and deletes them.
''' </summary>
Partial Public Class frmEmp
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmEmp
    Private Shared m_InitializingDefInstance As Boolean
    Private Shared fbAllowRead As Boolean

    Friend dsEmp As New DataSet()
    Private EmpCrcyMgr As CurrencyManager
    Private fo_CmdBuilder As OleDbCommandBuilder
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    Private fi_AddNew As Boolean
    Private fs_FilterString As String = ""
    Private fs_FilterValues As New List(Of String)

    Public Shared Property DefInstance() As frmEmp
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEmp()
                m_InitializingDefInstance = False
            End If
            ' Without read permission the screen is not handed out.
            If Not fbAllowRead Then
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmEmp)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Employee security flags: 0 read, 1 modify, 2 delete, 3 add new.</summary>
    Private Function ff_SetEmpSecurity() As Boolean
        fbAllowRead = mdlScreenTools.gf_ScreenRights(gi_EmployeeSec, 9, fbAllowUpdate, fbAllowDelete, fbAllowAddNew)
        Return fbAllowRead
    End Function

    Private Sub subInitializeForm()
        If Not ff_SetEmpSecurity() Then Exit Sub
        If gs_Employee_CusLabels(0) IsNot Nothing AndAlso gs_Employee_CusLabels(0).Trim <> "" Then
            Me.Text = gs_Employee_CusLabels(0)
            lblEmpID.Text = gs_Employee_CusLabels(0) & " ID:"
        End If
        fp_PopulateGrid()
    End Sub

    ''' <summary>Reads the employees that the filter lets through and shows them.</summary>
    Sub fp_PopulateGrid()
        Try
            Cursor.Current = Cursors.WaitCursor
            mdlScreenTools.gp_FillTable(OleDbDataAdapter1, fo_CmdBuilder, "SELECT * FROM Employee WHERE (IsSub = 0 OR IsSub IS NULL)" & fs_FilterString & " ORDER BY EmployeeID", fs_FilterValues, dsEmp, "Employees")
            If gridEmp.DataSource Is Nothing Then gridEmp.DataSource = dsEmp.Tables("Employees").DefaultView
            fp_BindControls()
            fi_AddNew = False
            subEnableDisable()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub fp_BindControls()
        If txtEmpID.DataBindings.Count > 0 Then Exit Sub
        ' The boxes show their own view of the rows, so a new row stays out of the grid until it is saved.
        Dim dv As New DataView(dsEmp.Tables("Employees"))
        mdlScreenTools.gp_Bind(txtEmpID, "Text", dv, "EmployeeID")
        mdlScreenTools.gp_Bind(txtLName, "Text", dv, "EmpLName")
        mdlScreenTools.gp_Bind(txtFName, "Text", dv, "EmpFName")
        mdlScreenTools.gp_Bind(txtTitle, "Text", dv, "EmpTitle")
        mdlScreenTools.gp_Bind(cmbStatus, "Text", dv, "Status")
        mdlScreenTools.gp_Bind(txtBillRate, "Text", dv, "EmpBillRate")
        mdlScreenTools.gp_Bind(txtCostRate, "Text", dv, "EmpCostRate")
        mdlScreenTools.gp_Bind(ssdateNextImpDate, "Value", dv, "EmpNextImpDate")
        mdlScreenTools.gp_Bind(txtReminderMemo, "Text", dv, "EmpMemo")
        EmpCrcyMgr = CType(Me.BindingContext(dv), CurrencyManager)
    End Sub

    ''' <summary>Record tools and the ID box follow the rows, the add-new state and the permissions.</summary>
    Private Sub subEnableDisable()
        Dim lbHasRows As Boolean = EmpCrcyMgr IsNot Nothing AndAlso EmpCrcyMgr.Count > 0
        mdlScreenTools.gp_EnableRecordTools(TB, lbHasRows, fi_AddNew, fbAllowAddNew, fbAllowUpdate, fbAllowDelete)
        ssTabEmployee.Enabled = lbHasRows Or fi_AddNew
        gridEmp.Enabled = Not fi_AddNew
        txtEmpID.ReadOnly = Not fi_AddNew
        txtEmpID.BackColor = IIf(fi_AddNew, System.Drawing.Color.White, System.Drawing.Color.AliceBlue)
    End Sub

    ''' <summary>Moves to the employee whose ID is in the search box.</summary>
    Public Function fp_FindRow() As Boolean
        Dim lsID As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If lsID = "" Or EmpCrcyMgr Is Nothing Then Return False
        Dim lGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow = mdlScreenTools.gf_ActivateRow(gridEmp, lsID, "EmployeeID")
        If lGridRow Is Nothing Then Return False
        fp_ShowRow(lGridRow)
        Return True
    End Function

    ''' <summary>
    ''' Applies the employee filter saved by the filter screen (its employee list) or, when the
    ''' filter is off, lists every employee.
    ''' </summary>
    Friend Sub fp_SetFilters(ByVal blnRefresh As Boolean)
        If blnRefresh Then CType(TB.Tools("kFilters"), StateButtonTool).Checked = True
        fs_FilterString = ""
        fs_FilterValues.Clear()
        If CType(TB.Tools("kFilters"), StateButtonTool).Checked Then
            fs_FilterString = mdlScreenTools.gf_FilterIn("frmEmp", "EmployeeEmployeeCheckBox", "EmployeeUltraGrid", "EmployeeID", fs_FilterValues)
        End If
        fp_PopulateGrid()
    End Sub

    Public Sub cmdNew_Click()
        If fi_AddNew Or Not fbAllowAddNew Then Exit Sub
        Try
            fp_CheckForChanges()
            ' Set first, so the grid's row change does not end the new row's edit.
            fi_AddNew = True
            EmpCrcyMgr.AddNew()
            Dim drv As DataRowView = CType(EmpCrcyMgr.Current, DataRowView)
            drv("Status") = "Active"
            drv("IsSub") = 0
            drv("BQUser") = 0
            drv("OverheadFactor") = 1
            drv("EmpDateHired") = Today
            EmpCrcyMgr.Refresh()
            subEnableDisable()
            ssTabEmployee.SelectedTab = ssTabEmployee.Tabs("General")
            txtEmpID.Focus()
        Catch ex As Exception
            fi_AddNew = False
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdCancel_Click()
        If Not fi_AddNew Then Exit Sub
        EmpCrcyMgr.CancelCurrentEdit()
        fi_AddNew = False
        subEnableDisable()
    End Sub

    ''' <summary>The ID may not be empty, reserved or already used by another employee or vendor.</summary>
    Private Function ff_CheckCriticalFields() As Boolean
        Return mdlScreenTools.gf_CheckEmployeeID(txtEmpID, ssTabEmployee, gs_Employee_CusLabels(0), fi_AddNew)
    End Function

    Private Sub cmdUpdate_Click()
        If EmpCrcyMgr Is Nothing OrElse EmpCrcyMgr.Count = 0 Then Exit Sub
        If Not fbAllowUpdate Then Exit Sub
        If Not ff_CheckCriticalFields() Then Exit Sub
        Try
            mdlScreenTools.gp_SaveCurrent(EmpCrcyMgr, dsEmp, "Employees", OleDbDataAdapter1, "EmployeeID", "Employee", fi_AddNew)
            fi_AddNew = False
            subEnableDisable()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Offers to save edits of the current employee before another one is shown.</summary>
    Private Sub fp_CheckForChanges()
        mdlScreenTools.gp_OfferSave(EmpCrcyMgr, dsEmp, "Employees", OleDbDataAdapter1, fbAllowUpdate)
    End Sub

    ''' <summary>Deletes the current employee after asking; one who has time or expenses stays.</summary>
    Private Sub cmdDelete_Click()
        If EmpCrcyMgr Is Nothing OrElse EmpCrcyMgr.Count = 0 Or fi_AddNew Then Exit Sub
        Try
            If mdlScreenTools.gf_DeleteCurrent(EmpCrcyMgr, dsEmp, "Employees", OleDbDataAdapter1, "EmployeeID", gs_Employee_CusLabels(0), "DELETE FROM EmployeeGroupDetail WHERE EmployeeID = ?", "Employee") Then subEnableDisable()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : cmdNew_Click()
            Case "kSave" : cmdUpdate_Click()
            Case "kCancel" : cmdCancel_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kGo" : fp_FindRow()
            Case "kFilters" : fp_SetFilters(False)
            Case "kSetFilter" : mdlScreenTools.gp_ShowFilter(Me, TB)
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub TB_ToolKeyPress(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyPressEventArgs) Handles TB.ToolKeyPress
        If e.Tool.Key = "kSearch" AndAlso e.KeyChar = Chr(13) Then fp_FindRow()
    End Sub

    ''' <summary>Shows the grid row's record in the boxes, after offering to save the one shown.</summary>
    Private Sub fp_ShowRow(ByVal pRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim liPos As Integer = mdlScreenTools.gf_ListPosition(EmpCrcyMgr, dsEmp.Tables("Employees").DefaultView(pRow.ListIndex).Row)
        If liPos >= 0 AndAlso EmpCrcyMgr.Position <> liPos Then
            fp_CheckForChanges()
            EmpCrcyMgr.Position = liPos
        End If
    End Sub

    Private Sub gridEmp_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEmp.AfterRowActivate
        If gridEmp.ActiveRow Is Nothing Or EmpCrcyMgr Is Nothing Or fi_AddNew Then Exit Sub
        fp_ShowRow(gridEmp.ActiveRow)
    End Sub

    Private Sub gridEmp_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridEmp.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "EmployeeID", "EmpLName", "EmpFName", "Status")
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

    Private Sub frmEmp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If fi_AddNew Then cmdCancel_Click()
        fp_CheckForChanges()
    End Sub

End Class
