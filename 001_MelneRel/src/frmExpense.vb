Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
''' <summary>
''' The expense code screen: the Expense table in an editable grid, where codes are found,
''' added, changed, saved and deleted; selected codes are changed together in frmChangeAE.
''' </summary>
Partial Public Class frmExpense
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmExpense
    Private Shared m_InitializingDefInstance As Boolean
    Private Shared fbAllowRead As Boolean

    Friend dsExpense As New DataSet()
    Private fo_CmdBuilder As OleDbCommandBuilder
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True

    Public Shared Property DefInstance() As frmExpense
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmExpense()
                m_InitializingDefInstance = False
            End If
            ' Without read permission the screen is not handed out.
            If Not fbAllowRead Then
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmExpense)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Expense code security flags: 0 read, 1 modify, 2 delete, 3 add new.</summary>
    Private Function ff_SetSecurity() As Boolean
        fbAllowRead = True
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Return True
        If gi_ExpenseCodeSec(0) = 0 Or gi_MainSec(21) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Return False
        End If
        fbAllowUpdate = (gi_ExpenseCodeSec(1) <> 0)
        fbAllowDelete = (gi_ExpenseCodeSec(2) = 1)
        fbAllowAddNew = (gi_ExpenseCodeSec(3) <> 0)
        Return True
    End Function

    Private Sub subInitializeForm()
        If Not ff_SetSecurity() Then Exit Sub
        If gs_ExpenseCode_CusLabels(0) IsNot Nothing AndAlso gs_ExpenseCode_CusLabels(0).Trim <> "" Then Me.Text = gs_ExpenseCode_CusLabels(0) & " Codes"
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
            If dsExpense.Tables("Expense") IsNot Nothing Then dsExpense.Tables("Expense").Clear()
            OleDbDataAdapter1.Fill(dsExpense, "Expense")
            ' A new code starts billable and active.
            dsExpense.Tables("Expense").Columns("ExpBillable").DefaultValue = -1
            dsExpense.Tables("Expense").Columns("isInActive").DefaultValue = 0
            gridExpense.DataSource = dsExpense.Tables("Expense").DefaultView
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub gridExpense_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridExpense.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "ExpCode", "ExpSub", "ExpDescription", "ExpCost", "ExpMarkup", "ExpBillable", "Reimbursable", "isInActive")
        With e.Layout.Bands(0)
            .Columns("ExpCode").Header.Caption = "Code"
            .Columns("ExpSub").Header.Caption = "Sub"
            .Columns("ExpDescription").Header.Caption = "Description"
            .Columns("ExpCost").Header.Caption = "Cost"
            .Columns("ExpMarkup").Header.Caption = "Markup"
            .Columns("ExpBillable").Header.Caption = "Billable"
            .Columns("isInActive").Header.Caption = "Inactive"
        End With
    End Sub

    ''' <summary>The data row behind a grid row.</summary>
    Private Function fp_RowView(ByVal pRow As UltraGridRow) As DataRowView
        If pRow Is Nothing OrElse pRow.ListIndex < 0 Then Return Nothing
        Return dsExpense.Tables("Expense").DefaultView(pRow.ListIndex)
    End Function

    ''' <summary>Code and sub-code make the ID, so they change only on new rows (IDs change in frmChange).</summary>
    Private Sub gridExpense_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridExpense.BeforeCellUpdate
        Dim drv As DataRowView = fp_RowView(e.Cell.Row)
        If drv Is Nothing Then Exit Sub
        If (e.Cell.Column.Key = "ExpCode" Or e.Cell.Column.Key = "ExpSub") AndAlso Not drv.IsNew AndAlso drv.Row.RowState <> DataRowState.Added Then e.Cancel = True
        If Not fbAllowUpdate AndAlso Not drv.IsNew AndAlso drv.Row.RowState <> DataRowState.Added Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Saves the grid: every new code needs a code (the ID is code:sub and must be new), then all
    ''' changes go to the data file.
    ''' </summary>
    Private Sub cmdUpdate_Click()
        Try
            gridExpense.UpdateData()
            Dim ltbl As DataTable = dsExpense.Tables("Expense")
            Dim lsNewIDs As New List(Of String)
            For Each lRow As DataRow In ltbl.Select("", "", DataViewRowState.Added)
                Dim lsCode As String = (lRow("ExpCode") & "").Trim
                Dim lsSub As String = (lRow("ExpSub") & "").Trim
                If lsCode = "" Then
                    MessageBox.Show(gs_ExpenseCode_CusLabels(0) & " Code is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                If lsCode = "_Add New ..." Then
                    MessageBox.Show("'Add New ...' is a reserved word for " & gs_BQAPPName, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ltbl.Select("ExpID = '" & (lsCode & ":" & lsSub).Replace("'", "''") & "'").Length > 0 Or mdlScreenTools.gf_IDExists("Expense", "ExpID", lsCode & ":" & lsSub) Then
                    MessageBox.Show("The ID " & lsCode & ":" & lsSub & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                lRow("ExpCode") = lsCode
                If lsSub = "" Then lRow("ExpSub") = DBNull.Value Else lRow("ExpSub") = lsSub
                lRow("ExpID") = lsCode & ":" & lsSub
                lsNewIDs.Add(lsCode & ":" & lsSub)
            Next
            For Each lRow As DataRow In ltbl.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
                lRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense~" & Chr(246) & IIf(lRow.RowState = DataRowState.Added, "~New~", "~Modify~") & Chr(246) & "~" & lRow("ExpID"))
            Next
            If dsExpense.HasChanges Then
                OleDbDataAdapter1.Update(ltbl)
                ' New codes join the groups that include all.
                For Each lsID As String In lsNewIDs
                    gp_UpdateGroupTables(lsID, "Expense")
                Next
                gp_ShowConfirmMessage("Data Updated Successfully!", True)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Deletes the selected codes after asking; codes used by expense log entries stay.</summary>
    Private Sub cmdDelete_Click()
        If gridExpense.Selected.Rows.Count = 0 And gridExpense.ActiveRow IsNot Nothing Then gridExpense.ActiveRow.Selected = True
        If gridExpense.Selected.Rows.Count = 0 Then Exit Sub
        If MessageBox.Show("Are you sure you want to delete the selected " & gs_ExpenseCode_CusLabels(0) & " record(s)?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            Dim lRows As New List(Of DataRowView)
            For Each lGridRow As UltraGridRow In gridExpense.Selected.Rows
                lRows.Add(fp_RowView(lGridRow))
            Next
            For Each drv As DataRowView In lRows
                Dim lsID As String = drv("ExpID") & ""
                If lsID <> "" AndAlso mdlScreenTools.gf_IDExists("ExpenseLog", "ExpID", lsID) Then
                    MessageBox.Show(lsID & " is used by expense log entries and cannot be deleted.", "Delete Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Continue For
                End If
                drv.Delete()
                If lsID <> "" Then
                    mdlScreenTools.gf_ExecuteWithID("DELETE FROM ExpenseGroupDetail WHERE ExpID = ?", lsID)
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense~" & Chr(246) & "~Delete~" & Chr(246) & "~" & lsID)
                End If
            Next
            OleDbDataAdapter1.Update(dsExpense.Tables("Expense").Select("", "", DataViewRowState.Deleted))
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Changes the selected codes together in frmChangeAE.</summary>
    Private Sub cmdChange_Click()
        If gridExpense.Selected.Rows.Count = 0 Then
            MessageBox.Show("Please select the " & gs_ExpenseCode_CusLabels(0) & " codes to change.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        cmdUpdate_Click()
        Dim lsIDs As New List(Of String)
        For Each lGridRow As UltraGridRow In gridExpense.Selected.Rows
            lsIDs.Add("'" & (lGridRow.Cells("ExpID").Value & "").Replace("'", "''") & "'")
        Next
        Using loChange As New frmChangeAE
            loChange.callingForm = "Expense"
            loChange.dataSource = dsExpense
            loChange.dataAdapter = OleDbDataAdapter1
            loChange.tableSource = "Expense"
            loChange.selectedID = "ExpID IN (" & String.Join(",", lsIDs.ToArray) & ")"
            loChange.dialogLeft = Me.Left + 40
            loChange.dialogTop = Me.Top + 40
            loChange.ShowDialog(Me)
        End Using
        gridExpense.Refresh()
    End Sub

    ''' <summary>Moves to the code whose ID (or code) is in the search box.</summary>
    Private Sub fp_FindRow()
        Dim lsID As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If lsID = "" Then Exit Sub
        For i As Integer = 0 To gridExpense.Rows.Count - 1
            If String.Compare(gridExpense.Rows(i).Cells("ExpID").Text, lsID, True) = 0 Or String.Compare(gridExpense.Rows(i).Cells("ExpCode").Text, lsID, True) = 0 Then
                gridExpense.Rows(i).Activated = True
                gridExpense.Rows(i).Selected = True
                Exit Sub
            End If
        Next
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : If fbAllowAddNew Then gridExpense.PerformAction(UltraGridAction.AddNew, True, True)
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
    Private Sub frmExpense_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        gridExpense.UpdateData()
        If Not dsExpense.HasChanges Then Exit Sub
        If MessageBox.Show("Save Changes?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            cmdUpdate_Click()
        Else
            dsExpense.RejectChanges()
        End If
    End Sub

End Class
