Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
''' <summary>
''' The activity code screen: the Activity table in an editable grid, where codes are found,
''' added, changed, saved and deleted; selected codes are changed together in frmChangeAE.
''' </summary>
Partial Public Class frmActivity
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmActivity
    Private Shared m_InitializingDefInstance As Boolean
    Private Shared fbAllowRead As Boolean

    Friend dsActivity As New DataSet()
    Private fo_CmdBuilder As OleDbCommandBuilder
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True

    Public Shared Property DefInstance() As frmActivity
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmActivity()
                m_InitializingDefInstance = False
            End If
            ' Without read permission the screen is not handed out.
            If Not fbAllowRead Then
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmActivity)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Activity code security flags: 0 read, 1 modify, 2 delete, 3 add new.</summary>
    Private Function ff_SetSecurity() As Boolean
        fbAllowRead = True
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Return True
        If gi_ActivitySec(0) = 0 Or gi_MainSec(1) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Return False
        End If
        fbAllowUpdate = (gi_ActivitySec(1) <> 0)
        fbAllowDelete = (gi_ActivitySec(2) = 1)
        fbAllowAddNew = (gi_ActivitySec(3) <> 0)
        Return True
    End Function

    Private Sub subInitializeForm()
        If Not ff_SetSecurity() Then Exit Sub
        If gs_ActivityCode_CusLabels(0) IsNot Nothing AndAlso gs_ActivityCode_CusLabels(0).Trim <> "" Then Me.Text = gs_ActivityCode_CusLabels(0) & " Codes"
        TB.Tools("kNew").SharedProps.Enabled = fbAllowAddNew
        TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate Or fbAllowAddNew
        TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete
        TB.Tools("kChange").SharedProps.Enabled = fbAllowUpdate
        fp_PopulateGrid()
    End Sub

    Sub fp_PopulateGrid()
        Try
            gp_cnGlobal(True)
            OleDbSelectCommand1.Connection = cnGlobal
            If fo_CmdBuilder Is Nothing Then fo_CmdBuilder = New OleDbCommandBuilder(OleDbDataAdapter1)
            If dsActivity.Tables("Activity") IsNot Nothing Then dsActivity.Tables("Activity").Clear()
            OleDbDataAdapter1.Fill(dsActivity, "Activity")
            ' A new code starts billable and active.
            dsActivity.Tables("Activity").Columns("ActivityBillable").DefaultValue = -1
            dsActivity.Tables("Activity").Columns("IsInActive").DefaultValue = 0
            gridActivity.DataSource = dsActivity.Tables("Activity").DefaultView
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub gridActivity_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridActivity.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "ActivityCode", "ActivitySub", "ActivityDescription", "AC_BillRate", "AC_CostRate", "ActivityBillable", "IsInActive")
        With e.Layout.Bands(0)
            .Columns("ActivityCode").Header.Caption = "Code"
            .Columns("ActivitySub").Header.Caption = "Sub"
            .Columns("ActivityDescription").Header.Caption = "Description"
            .Columns("AC_BillRate").Header.Caption = "Bill Rate"
            .Columns("AC_CostRate").Header.Caption = "Cost Rate"
            .Columns("ActivityBillable").Header.Caption = "Billable"
            .Columns("IsInActive").Header.Caption = "Inactive"
        End With
    End Sub

    ''' <summary>The data row behind a grid row.</summary>
    Private Function fp_RowView(ByVal pRow As UltraGridRow) As DataRowView
        If pRow Is Nothing OrElse pRow.ListIndex < 0 Then Return Nothing
        Return dsActivity.Tables("Activity").DefaultView(pRow.ListIndex)
    End Function

    ''' <summary>Code and sub-code make the ID, so they change only on new rows (IDs change in frmChange).</summary>
    Private Sub gridActivity_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridActivity.BeforeCellUpdate
        Dim drv As DataRowView = fp_RowView(e.Cell.Row)
        If drv Is Nothing Then Exit Sub
        If (e.Cell.Column.Key = "ActivityCode" Or e.Cell.Column.Key = "ActivitySub") AndAlso Not drv.IsNew AndAlso drv.Row.RowState <> DataRowState.Added Then e.Cancel = True
        If Not fbAllowUpdate AndAlso Not drv.IsNew AndAlso drv.Row.RowState <> DataRowState.Added Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Saves the grid: every new code needs a code (the ID is code:sub and must be new), then all
    ''' changes go to the data file.
    ''' </summary>
    Private Sub cmdUpdate_Click()
        Try
            gridActivity.UpdateData()
            Dim ltbl As DataTable = dsActivity.Tables("Activity")
            Dim lsNewIDs As New List(Of String)
            For Each lRow As DataRow In ltbl.Select("", "", DataViewRowState.Added)
                Dim lsCode As String = (lRow("ActivityCode") & "").Trim
                Dim lsSub As String = (lRow("ActivitySub") & "").Trim
                If lsCode = "" Then
                    MessageBox.Show(gs_ActivityCode_CusLabels(0) & " Code is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                If lsCode = "_Add New ..." Then
                    MessageBox.Show("'Add New ...' is a reserved word for " & gs_BQAPPName, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ltbl.Select("ActivityID = '" & (lsCode & ":" & lsSub).Replace("'", "''") & "'").Length > 0 Or mdlScreenTools.gf_IDExists("Activity", "ActivityID", lsCode & ":" & lsSub) Then
                    MessageBox.Show("The ID " & lsCode & ":" & lsSub & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                lRow("ActivityCode") = lsCode
                If lsSub = "" Then lRow("ActivitySub") = DBNull.Value Else lRow("ActivitySub") = lsSub
                lRow("ActivityID") = lsCode & ":" & lsSub
                lsNewIDs.Add(lsCode & ":" & lsSub)
            Next
            For Each lRow As DataRow In ltbl.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
                lRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Activity~" & Chr(246) & IIf(lRow.RowState = DataRowState.Added, "~New~", "~Modify~") & Chr(246) & "~" & lRow("ActivityID"))
            Next
            If dsActivity.HasChanges Then
                OleDbDataAdapter1.Update(ltbl)
                ' New codes join the groups that include all.
                For Each lsID As String In lsNewIDs
                    gp_UpdateGroupTables(lsID, "Activity")
                Next
                gp_ShowConfirmMessage("Data Updated Successfully!", True)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Deletes the selected codes after asking; codes used by time entries stay.</summary>
    Private Sub cmdDelete_Click()
        If gridActivity.Selected.Rows.Count = 0 And gridActivity.ActiveRow IsNot Nothing Then gridActivity.ActiveRow.Selected = True
        If gridActivity.Selected.Rows.Count = 0 Then Exit Sub
        If MessageBox.Show("Are you sure you want to delete the selected " & gs_ActivityCode_CusLabels(0) & " record(s)?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            Dim lRows As New List(Of DataRowView)
            For Each lGridRow As UltraGridRow In gridActivity.Selected.Rows
                lRows.Add(fp_RowView(lGridRow))
            Next
            For Each drv As DataRowView In lRows
                Dim lsID As String = drv("ActivityID") & ""
                If lsID <> "" AndAlso mdlScreenTools.gf_IDExists("TimeEntry", "ActivityID", lsID) Then
                    MessageBox.Show(lsID & " is used by time entries and cannot be deleted.", "Delete Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Continue For
                End If
                drv.Delete()
                If lsID <> "" Then
                    mdlScreenTools.gf_ExecuteWithID("DELETE FROM ActivityGroupDetail WHERE ActivityID = ?", lsID)
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Activity~" & Chr(246) & "~Delete~" & Chr(246) & "~" & lsID)
                End If
            Next
            OleDbDataAdapter1.Update(dsActivity.Tables("Activity").Select("", "", DataViewRowState.Deleted))
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Changes the selected codes together in frmChangeAE.</summary>
    Private Sub cmdChange_Click()
        If gridActivity.Selected.Rows.Count = 0 Then
            MessageBox.Show("Please select the " & gs_ActivityCode_CusLabels(0) & " codes to change.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        cmdUpdate_Click()
        Dim lsIDs As New List(Of String)
        For Each lGridRow As UltraGridRow In gridActivity.Selected.Rows
            lsIDs.Add("'" & (lGridRow.Cells("ActivityID").Value & "").Replace("'", "''") & "'")
        Next
        Using loChange As New frmChangeAE
            loChange.callingForm = "Activity"
            loChange.dataSource = dsActivity
            loChange.dataAdapter = OleDbDataAdapter1
            loChange.tableSource = "Activity"
            loChange.selectedID = "ActivityID IN (" & String.Join(",", lsIDs.ToArray) & ")"
            loChange.dialogLeft = Me.Left + 40
            loChange.dialogTop = Me.Top + 40
            loChange.ShowDialog(Me)
        End Using
        gridActivity.Refresh()
    End Sub

    ''' <summary>Moves to the code whose ID (or code) is in the search box.</summary>
    Private Sub fp_FindRow()
        Dim lsID As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If lsID = "" Then Exit Sub
        For i As Integer = 0 To gridActivity.Rows.Count - 1
            If String.Compare(gridActivity.Rows(i).Cells("ActivityID").Text, lsID, True) = 0 Or String.Compare(gridActivity.Rows(i).Cells("ActivityCode").Text, lsID, True) = 0 Then
                gridActivity.Rows(i).Activated = True
                gridActivity.Rows(i).Selected = True
                Exit Sub
            End If
        Next
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : If fbAllowAddNew Then gridActivity.PerformAction(UltraGridAction.AddNew, True, True)
            Case "kSave" : cmdUpdate_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kChange" : cmdChange_Click()
            Case "kGo" : fp_FindRow()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub TB_ToolKeyPress(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyPressEventArgs) Handles TB.ToolKeyPress
        If e.Tool.Key = "kSearch" AndAlso e.KeyChar = Chr(13) Then fp_FindRow()
    End Sub

    ''' <summary>Unsaved changes are offered for saving when the screen closes.</summary>
    Private Sub frmActivity_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        gridActivity.UpdateData()
        If Not dsActivity.HasChanges Then Exit Sub
        If MessageBox.Show("Save Changes?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            cmdUpdate_Click()
        Else
            dsActivity.RejectChanges()
        End If
    End Sub

End Class
