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
        fbAllowRead = mdlScreenTools.gf_ScreenRights(gi_ExpenseCodeSec, 21, fbAllowUpdate, fbAllowDelete, fbAllowAddNew)
        Return fbAllowRead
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

    ''' <summary>Code and sub-code make the ID, so they change only on new rows (IDs change in frmChange).</summary>
    Private Sub gridExpense_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridExpense.BeforeCellUpdate
        Dim drv As DataRowView = mdlScreenTools.gf_RowView(dsExpense.Tables("Expense"), e.Cell.Row)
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
            mdlScreenTools.gp_SaveCodes(dsExpense, "Expense", OleDbDataAdapter1, "ExpCode", "ExpSub", "ExpID", gs_ExpenseCode_CusLabels(0))
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Deletes the selected codes after asking; codes used by expense log entries stay.</summary>
    Private Sub cmdDelete_Click()
        Try
            mdlScreenTools.gp_DeleteCodes(gridExpense, dsExpense, "Expense", OleDbDataAdapter1, "ExpID", gs_ExpenseCode_CusLabels(0), "ExpenseLog", "expense log entries")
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
        mdlScreenTools.gp_ChangeCodes(Me, gridExpense, dsExpense, "Expense", OleDbDataAdapter1, "ExpID")
    End Sub

    ''' <summary>Moves to the code whose ID (or code) is in the search box.</summary>
    Private Sub fp_FindRow()
        Dim lsID As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If lsID = "" Then Exit Sub
        mdlScreenTools.gf_ActivateRow(gridExpense, lsID, "ExpID", "ExpCode")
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
