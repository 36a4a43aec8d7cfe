Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' The vendor screen: lists the vendors (the Employee rows marked IsSub), finds one by its ID,
''' and adds, changes, saves and deletes them.
''' </summary>
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmVendor
    Private Shared m_InitializingDefInstance As Boolean
    Private Shared fbAllowRead As Boolean

    Friend dsVendor As New DataSet()
    Private VendorCrcyMgr As CurrencyManager
    Private fo_CmdBuilder As OleDbCommandBuilder
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    Private fi_AddNew As Boolean
    Private fs_FilterString As String = ""
    Private fs_FilterValues As New List(Of String)

    Public Shared Property DefInstance() As frmVendor
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmVendor()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmVendor)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>True when the user may not read vendors; the opener then disposes the screen unseen.</summary>
    Public ReadOnly Property NoAccess() As Boolean
        Get
            Return Not fbAllowRead
        End Get
    End Property

    ''' <summary>Vendor security flags: 0 read, 1 modify, 2 delete, 3 add new.</summary>
    Private Function ff_SetVendorSecurity() As Boolean
        fbAllowRead = True
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Return True
        If gi_VendorSec(0) = 0 Or gi_MainSec(29) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Return False
        End If
        fbAllowUpdate = (gi_VendorSec(1) <> 0)
        fbAllowDelete = (gi_VendorSec(2) = 1)
        fbAllowAddNew = (gi_VendorSec(3) <> 0)
        Return True
    End Function

    Private Sub subInitializeForm()
        If Not ff_SetVendorSecurity() Then Exit Sub
        If gs_Vendor_CusLabels(0) IsNot Nothing AndAlso gs_Vendor_CusLabels(0).Trim <> "" Then
            Me.Text = gs_Vendor_CusLabels(0)
            lblVendorID.Text = gs_Vendor_CusLabels(0) & " ID:"
        End If
        fp_PopulateGrid()
    End Sub

    ''' <summary>Reads the vendors that the filter lets through and shows them.</summary>
    Sub fp_PopulateGrid()
        Try
            Cursor.Current = Cursors.WaitCursor
            gp_cnGlobal(True)
            OleDbSelectCommand1.Connection = cnGlobal
            OleDbSelectCommand1.CommandText = "SELECT * FROM Employee WHERE (IsSub = -1)" & fs_FilterString & " ORDER BY EmployeeID"
            OleDbSelectCommand1.Parameters.Clear()
            For Each lsValue As String In fs_FilterValues
                OleDbSelectCommand1.Parameters.AddWithValue("@ID", lsValue)
            Next
            If fo_CmdBuilder Is Nothing Then fo_CmdBuilder = New OleDbCommandBuilder(OleDbDataAdapter1)
            fo_CmdBuilder.RefreshSchema()
            If dsVendor.Tables("Vendors") IsNot Nothing Then dsVendor.Tables("Vendors").Clear()
            OleDbDataAdapter1.Fill(dsVendor, "Vendors")
            If gridVendor.DataSource Is Nothing Then gridVendor.DataSource = dsVendor.Tables("Vendors").DefaultView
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
        If txtVendorID.DataBindings.Count > 0 Then Exit Sub
        ' The boxes show their own view of the rows, so a new row stays out of the grid until it is saved.
        Dim dv As New DataView(dsVendor.Tables("Vendors"))
        mdlScreenTools.gp_Bind(txtVendorID, "Text", dv, "EmployeeID")
        mdlScreenTools.gp_Bind(txtLName, "Text", dv, "EmpLName")
        mdlScreenTools.gp_Bind(txtFName, "Text", dv, "EmpFName")
        mdlScreenTools.gp_Bind(txtCompany, "Text", dv, "EmpCompany")
        mdlScreenTools.gp_Bind(cmbStatus, "Text", dv, "Status")
        mdlScreenTools.gp_Bind(txtCostRate, "Text", dv, "EmpCostRate")
        mdlScreenTools.gp_Bind(ssDateNextImpDate, "Value", dv, "EmpNextImpDate")
        mdlScreenTools.gp_Bind(txtReminderMemo, "Text", dv, "EmpMemo")
        VendorCrcyMgr = CType(Me.BindingContext(dv), CurrencyManager)
    End Sub

    ''' <summary>Record tools and the ID box follow the rows, the add-new state and the permissions.</summary>
    Private Sub subEnableDisable()
        Dim lbHasRows As Boolean = VendorCrcyMgr IsNot Nothing AndAlso VendorCrcyMgr.Count > 0
        TB.Tools("kNew").SharedProps.Enabled = fbAllowAddNew And Not fi_AddNew
        TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate And (lbHasRows Or fi_AddNew)
        TB.Tools("kCancel").SharedProps.Enabled = fi_AddNew
        TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete And lbHasRows And Not fi_AddNew
        tabVendor.Enabled = lbHasRows Or fi_AddNew
        gridVendor.Enabled = Not fi_AddNew
        txtVendorID.ReadOnly = Not fi_AddNew
        txtVendorID.BackColor = IIf(fi_AddNew, System.Drawing.Color.White, System.Drawing.Color.AliceBlue)
    End Sub

    ''' <summary>Moves to the vendor whose ID is in the search box.</summary>
    Public Function fp_FindRow() As Boolean
        Dim lsID As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If lsID = "" Or VendorCrcyMgr Is Nothing Then Return False
        For i As Integer = 0 To gridVendor.Rows.Count - 1
            If String.Compare(gridVendor.Rows(i).Cells("EmployeeID").Text, lsID, True) = 0 Then
                gridVendor.Rows(i).Activated = True
                gridVendor.Rows(i).Selected = True
                fp_ShowRow(gridVendor.Rows(i))
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Applies the vendor filter saved by the filter screen (its vendor list) or, when the
    ''' filter is off, lists every vendor.
    ''' </summary>
    Friend Sub fp_SetFilters(ByVal blnRefresh As Boolean)
        If blnRefresh Then CType(TB.Tools("kFilters"), StateButtonTool).Checked = True
        fs_FilterString = ""
        fs_FilterValues.Clear()
        If CType(TB.Tools("kFilters"), StateButtonTool).Checked Then
            fs_FilterString = mdlScreenTools.gf_FilterIn("frmVendor", "VendorVendorCheckBox", "VendorUltraGrid", "EmployeeID", fs_FilterValues)
        End If
        fp_PopulateGrid()
    End Sub

    Public Sub cmdNew_Click()
        If fi_AddNew Or Not fbAllowAddNew Then Exit Sub
        Try
            fp_CheckForChanges()
            ' Set first, so the grid's row change does not end the new row's edit.
            fi_AddNew = True
            VendorCrcyMgr.AddNew()
            Dim drv As DataRowView = CType(VendorCrcyMgr.Current, DataRowView)
            drv("Status") = "Active"
            drv("IsSub") = -1
            drv("BQUser") = 0
            drv("OverheadFactor") = 1
            VendorCrcyMgr.Refresh()
            subEnableDisable()
            tabVendor.SelectedTab = tabVendor.Tabs("General")
            txtVendorID.Focus()
        Catch ex As Exception
            fi_AddNew = False
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdCancel_Click()
        If Not fi_AddNew Then Exit Sub
        VendorCrcyMgr.CancelCurrentEdit()
        fi_AddNew = False
        subEnableDisable()
    End Sub

    ''' <summary>The ID may not be empty, reserved or already used by another employee or vendor.</summary>
    Private Function ff_CheckCriticalFields() As Boolean
        txtVendorID.Text = txtVendorID.Text.Trim()
        If txtVendorID.Text = "" Then
            MessageBox.Show(gs_Vendor_CusLabels(0) & " ID is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tabVendor.SelectedTab = tabVendor.Tabs("General")
            txtVendorID.Focus()
            Return False
        ElseIf txtVendorID.Text = "_Add New ..." Then
            MessageBox.Show("'Add New ...' is a reserved word for " & gs_BQAPPName, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtVendorID.Text = ""
            txtVendorID.Focus()
            Return False
        ElseIf fi_AddNew AndAlso mdlScreenTools.gf_IDExists("Employee", "EmployeeID", txtVendorID.Text) Then
            MessageBox.Show("The ID " & txtVendorID.Text & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtVendorID.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub cmdUpdate_Click()
        If VendorCrcyMgr Is Nothing OrElse VendorCrcyMgr.Count = 0 Then Exit Sub
        If Not fbAllowUpdate Then Exit Sub
        If Not ff_CheckCriticalFields() Then Exit Sub
        Try
            CType(VendorCrcyMgr.Current, DataRowView)("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
            VendorCrcyMgr.EndCurrentEdit()
            If dsVendor.HasChanges Then
                OleDbDataAdapter1.Update(dsVendor.Tables("Vendors"))
                ' A new record joins the groups that include all.
                If fi_AddNew Then gp_UpdateGroupTables(txtVendorID.Text, "Vendor")
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Vendor~" & Chr(246) & IIf(fi_AddNew, "~New~", "~Modify~") & Chr(246) & "~" & txtVendorID.Text)
                gp_ShowConfirmMessage("Data Updated Successfully!", True)
            End If
            fi_AddNew = False
            subEnableDisable()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Offers to save edits of the current vendor before another one is shown.</summary>
    Private Sub fp_CheckForChanges()
        If VendorCrcyMgr Is Nothing OrElse VendorCrcyMgr.Count = 0 Then Exit Sub
        VendorCrcyMgr.EndCurrentEdit()
        If Not dsVendor.HasChanges(DataRowState.Modified) Then Exit Sub
        If fbAllowUpdate AndAlso MessageBox.Show("Save Changes to previous record?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            OleDbDataAdapter1.Update(dsVendor.Tables("Vendors"))
        Else
            dsVendor.Tables("Vendors").RejectChanges()
        End If
    End Sub

    ''' <summary>Deletes the current vendor after asking; one who has time or expenses stays.</summary>
    Private Sub cmdDelete_Click()
        If VendorCrcyMgr Is Nothing OrElse VendorCrcyMgr.Count = 0 Or fi_AddNew Then Exit Sub
        Dim lsID As String = CStr(CType(VendorCrcyMgr.Current, DataRowView)("EmployeeID"))
        If MessageBox.Show("Are you sure you want to delete this " & gs_Vendor_CusLabels(0) & " record?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            If mdlScreenTools.gf_IDExists("TimeEntry", "EmployeeID", lsID) Or mdlScreenTools.gf_IDExists("ExpenseLog", "EmployeeID", lsID) Then
                MessageBox.Show(gs_BQAPPName & " has detected time or expense entries of this " & gs_Vendor_CusLabels(0) & "." & Chr(10) & "You must delete them prior to deleting the " & gs_Vendor_CusLabels(0) & ".", "Delete Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            VendorCrcyMgr.RemoveAt(VendorCrcyMgr.Position)
            OleDbDataAdapter1.Update(dsVendor.Tables("Vendors"))
            mdlScreenTools.gf_ExecuteWithID("DELETE FROM EmployeeGroupDetail WHERE EmployeeID = ?", lsID)
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Vendor~" & Chr(246) & "~Delete~" & Chr(246) & "~" & lsID)
            subEnableDisable()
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
        Dim lRow As DataRow = dsVendor.Tables("Vendors").DefaultView(pRow.ListIndex).Row
        Dim dv As DataView = CType(VendorCrcyMgr.List, DataView)
        For i As Integer = 0 To dv.Count - 1
            If dv(i).Row Is lRow Then
                If VendorCrcyMgr.Position <> i Then
                    fp_CheckForChanges()
                    VendorCrcyMgr.Position = i
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub gridVendor_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridVendor.AfterRowActivate
        If gridVendor.ActiveRow Is Nothing Or VendorCrcyMgr Is Nothing Or fi_AddNew Then Exit Sub
        fp_ShowRow(gridVendor.ActiveRow)
    End Sub

    Private Sub gridVendor_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridVendor.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "EmployeeID", "EmpCompany", "EmpLName", "Status")
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

    Private Sub frmVendor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If fi_AddNew Then cmdCancel_Click()
        fp_CheckForChanges()
    End Sub

End Class
