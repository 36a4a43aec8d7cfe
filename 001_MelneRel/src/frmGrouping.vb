Imports System.Data.OleDb
''' <summary>
''' The group screen: the client, project, employee, activity or expense groups (gs_GroupingType
''' says which) with their members; groups are added, renamed, given members, saved and deleted.
''' A group that includes all takes its members by itself and keeps them.
''' </summary>
Partial Public Class frmGrouping
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single shared form instance handed out by DefInstance; it is created again once the previous
    ''' one has been disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmGrouping
    ''' <summary>
    ''' Set to True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ' Table and column names of the current kind: group table, its ID, its name, detail table,
    ' detail key, member column, member table and the member's description.
    Private fs_Type As String = ""
    ''' <summary>
    ''' The eight table and column names described above, indexed 0 to 7 in that order; only
    ''' fp_SetType sets it, and every query on this screen is built from it.
    ''' </summary>
    Private fs_Names() As String
    ''' <summary>
    ''' Kept parallel to lstMembers: entry i is the member ID of list item i, so checked indices map
    ''' straight to IDs when saving.
    ''' </summary>
    Private fs_MemberIDs As New List(Of String)
    ''' <summary>
    ''' True while a new group is being entered: the ID box is editable, saving inserts instead of
    ''' updates, delete does nothing, and Activated does not reload the kind.
    ''' </summary>
    Private fi_AddNew As Boolean
    ''' <summary>
    ''' Rows are in the same order as lstGroups items, so a list index is also a row index here.
    ''' </summary>
    Private f_dtGroups As DataTable

    ''' <summary>
    ''' Returns the shared form, creating a fresh one when none exists or the last one was closed
    ''' and disposed.
    ''' </summary>
    Public Shared Property DefInstance() As frmGrouping
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmGrouping()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmGrouping)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>True while a group screen is open.</summary>
    Public Shared ReadOnly Property IsLoaded() As Boolean
        Get
            Return m_vb6FormDefInstance IsNot Nothing AndAlso Not m_vb6FormDefInstance.IsDisposed
        End Get
    End Property

    Private Sub subInitializeForm()
        fp_SetType()
    End Sub

    ''' <summary>Loads the groups and members of the kind named by gs_GroupingType when it changed.</summary>
    Private Sub fp_SetType()
        ' Appending "" turns Nothing into "", so Trim cannot fail; upper-casing lets " project "
        ' match "PROJECT".
        Dim lsType As String = (gs_GroupingType & "").Trim.ToUpper
        If lsType = "" Then lsType = "CLIENT"
        ' fs_Type starts as "", so the first call always loads; asking again for the same kind
        ' reloads nothing and leaves the shown group as it is.
        If lsType = fs_Type Then Exit Sub
        ' fs_Type is set before the query runs, so a later call with the same kind exits at the
        ' check above even if this load failed.
        fs_Type = lsType
        Select Case fs_Type
            Case "PROJECT" : fs_Names = New String() {"ProjectGroup", "PGID", "PGName", "ProjectGroupDetail", "PGDetailID", "ProjectID", "Project", "ProjectName"}
            Case "EMPLOYEE" : fs_Names = New String() {"EmployeeGroup", "EGID", "EGName", "EmployeeGroupDetail", "EGDetailID", "EmployeeID", "Employee", "EmpLName"}
            Case "ACTIVITY" : fs_Names = New String() {"ActivityGroup", "AGID", "AGDesc", "ActivityGroupDetail", "AGDetailID", "ActivityID", "Activity", "ActivityDescription"}
            Case "EXPENSE" : fs_Names = New String() {"ExpenseGroup", "XGID", "XGName", "ExpenseGroupDetail", "XGDetailID", "ExpID", "Expense", "ExpDescription"}
            ' Any other kind uses the client tables, while fs_Type keeps the value that was asked
            ' for.
            Case Else : fs_Names = New String() {"ClientGroup", "CGID", "CGName", "ClientGroupDetail", "CGDetailID", "ClientID", "Client", "ClientCompany"}
        End Select
        Try
            gp_cnGlobal(True)
            Dim ldt As DataTable = gf_GetDataTable("SELECT " & fs_Names(5) & ", " & fs_Names(7) & " FROM " & fs_Names(6) & " ORDER BY " & fs_Names(5), cnGlobal)
            lstMembers.Items.Clear()
            fs_MemberIDs.Clear()
            For Each lRow As DataRow In ldt.Rows
                ' Appending "" stores a null ID as "" instead of failing, and keeps every ID as
                ' text.
                fs_MemberIDs.Add(lRow(0) & "")
                ' The item shows the ID and description separated by two spaces, at the same index
                ' as its ID in fs_MemberIDs.
                lstMembers.Items.Add(lRow(0) & "  " & lRow(1))
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        ' Runs even when the member query failed, so the group list still follows the new kind.
        fp_LoadGroups("")
    End Sub

    ''' <summary>An open screen asked for another kind of group follows it.</summary>
    Private Sub frmGrouping_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not fi_AddNew Then fp_SetType()
    End Sub

    ''' <summary>Lists the groups and shows the one with ID pSelect (or the first).</summary>
    Private Sub fp_LoadGroups(ByVal pSelect As String)
        Try
            gp_cnGlobal(True)
            ' IncludesAll and IsInActive are read by name in fp_ShowGroup.
            f_dtGroups = gf_GetDataTable("SELECT " & fs_Names(1) & ", " & fs_Names(2) & ", IncludesAll, IsInActive FROM " & fs_Names(0) & " ORDER BY " & fs_Names(1), cnGlobal)
            ' Reset here so that after a save the reloaded group is edited, not inserted again.
            fi_AddNew = False
            lstGroups.Items.Clear()
            For Each lRow As DataRow In f_dtGroups.Rows
                lstGroups.Items.Add(lRow(0) & "")
            Next
            ' With no groups the form is blanked, and because fi_AddNew is False the ID box stays
            ' read-only until New is used.
            If lstGroups.Items.Count = 0 Then
                fp_ShowGroup(-1)
            ElseIf pSelect <> "" AndAlso lstGroups.Items.IndexOf(pSelect) >= 0 Then
                ' Setting SelectedIndex raises SelectedIndexChanged, which shows the group through
                ' fp_ShowGroup.
                lstGroups.SelectedIndex = lstGroups.Items.IndexOf(pSelect)
            Else
                lstGroups.SelectedIndex = 0
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Shows group number pIndex of the list (-1: an empty new group).</summary>
    Private Sub fp_ShowGroup(ByVal pIndex As Integer)
        Dim lbAll As Boolean
        ' Every tick is cleared first so members of the previously shown group do not carry over.
        For i As Integer = 0 To lstMembers.Items.Count - 1
            lstMembers.SetItemChecked(i, False)
        Next
        If pIndex < 0 Then
            txtGroupID.Text = ""
            txtGroupName.Text = ""
            chkInactive.Checked = False
        Else
            Dim lRow As DataRow = f_dtGroups.Rows(pIndex)
            txtGroupID.Text = lRow(0) & ""
            txtGroupName.Text = lRow(1) & ""
            ' Val of the text treats any nonzero value as set, such as the -1 written on save; a
            ' null becomes "" and reads as 0.
            chkInactive.Checked = (Val(lRow("IsInActive") & "") <> 0)
            lbAll = (Val(lRow("IncludesAll") & "") <> 0)
            gp_cnGlobal(True)
            ' OleDb binds "?" placeholders by position, so the parameter name has no effect.
            Using cmd As New OleDbCommand("SELECT " & fs_Names(5) & " FROM " & fs_Names(3) & " WHERE " & fs_Names(1) & " = ?", cnGlobal)
                cmd.Parameters.AddWithValue("@ID", txtGroupID.Text)
                Using rdr As OleDbDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        ' Case-insensitive match, so a stored "abc" ticks member "ABC"; a stored
                        ' ID missing from the member list is ignored.
                        Dim liPos As Integer = fs_MemberIDs.FindIndex(Function(s) String.Compare(s, rdr(0) & "", True) = 0)
                        If liPos >= 0 Then lstMembers.SetItemChecked(liPos, True)
                    End While
                End Using
            End Using
        End If
        ' The ID is the key for updates and deletes, so it can only be typed for a new group.
        txtGroupID.ReadOnly = Not fi_AddNew
        ' For an includes-all group the member list is locked, and cmdUpdate_Click then leaves its
        ' detail rows untouched.
        lstMembers.Enabled = Not lbAll
        ' lbAll stays False when pIndex is -1, so deletion is enabled only for an existing group
        ' that does not include all.
        TB.Tools("kDelete").SharedProps.Enabled = pIndex >= 0 And Not lbAll
    End Sub

    Private Sub lstGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGroups.SelectedIndexChanged
        ' Clearing or deselecting the list raises this event with -1, which is ignored.
        If lstGroups.SelectedIndex < 0 Then Exit Sub
        fi_AddNew = False
        fp_ShowGroup(lstGroups.SelectedIndex)
    End Sub

    ''' <summary>Starts a new group of the current kind.</summary>
    Public Sub cmdNew_Click()
        ' Called first so a new group belongs to the current kind; if the kind changed, groups are
        ' reloaded before the form is cleared.
        fp_SetType()
        fi_AddNew = True
        ' The resulting SelectedIndexChanged has index -1 and returns early, so new-group mode
        ' stays on.
        lstGroups.ClearSelected()
        fp_ShowGroup(-1)
        txtGroupID.Focus()
    End Sub

    ''' <summary>Saves the group (ID required, and new for a new group) and its ticked members.</summary>
    Private Sub cmdUpdate_Click()
        ' The trimmed ID is written back, so the saved key matches what the user sees.
        txtGroupID.Text = txtGroupID.Text.Trim
        If txtGroupID.Text = "" Then
            MessageBox.Show("Group ID is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtGroupID.Focus()
            Exit Sub
        End If
        ' Duplicates are checked only for new groups; an existing ID cannot be edited.
        If fi_AddNew AndAlso mdlScreenTools.gf_IDExists(fs_Names(0), fs_Names(1), txtGroupID.Text) Then
            MessageBox.Show("The ID " & txtGroupID.Text & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtGroupID.Focus()
            Exit Sub
        End If
        Try
            gp_cnGlobal(True)
            Dim lsSQL As String
            If fi_AddNew Then
                ' Both statements take their parameters in the order name, inactive flag, ID,
                ' matching the order they are added below; a new group never includes all.
                lsSQL = "INSERT INTO " & fs_Names(0) & " (" & fs_Names(2) & ", IsInActive, IncludesAll, " & fs_Names(1) & ") VALUES (?, ?, 0, ?)"
            Else
                lsSQL = "UPDATE " & fs_Names(0) & " SET " & fs_Names(2) & " = ?, IsInActive = ? WHERE " & fs_Names(1) & " = ?"
            End If
            Using cmd As New OleDbCommand(lsSQL, cnGlobal)
                cmd.Parameters.AddWithValue("@Name", txtGroupName.Text.Trim)
                ' Checked is stored as -1; fp_ShowGroup reads any nonzero value back as inactive.
                cmd.Parameters.AddWithValue("@InActive", IIf(chkInactive.Checked, -1, 0))
                cmd.Parameters.AddWithValue("@ID", txtGroupID.Text)
                cmd.ExecuteNonQuery()
            End Using
            ' Members are replaced as a whole: all detail rows of the group are deleted, then one
            ' row is inserted per ticked item.
            If lstMembers.Enabled Then
                mdlScreenTools.gf_ExecuteWithID("DELETE FROM " & fs_Names(3) & " WHERE " & fs_Names(1) & " = ?", txtGroupID.Text)
                lsSQL = "INSERT INTO " & fs_Names(3) & " (" & fs_Names(4) & ", " & fs_Names(1) & ", " & fs_Names(5) & ", LastUpdated) VALUES (?, ?, ?, ?)"
                For Each liIndex As Integer In lstMembers.CheckedIndices
                    Using cmd As New OleDbCommand(lsSQL, cnGlobal)
                        ' Each detail row gets a new Guid as its key.
                        cmd.Parameters.AddWithValue("@DetailID", Guid.NewGuid)
                        cmd.Parameters.AddWithValue("@ID", txtGroupID.Text)
                        cmd.Parameters.AddWithValue("@Member", fs_MemberIDs(liIndex))
                        ' The timestamp is stored as universal time.
                        cmd.Parameters.AddWithValue("@LastUpdated", TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End If
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & fs_Names(0) & "~" & Chr(246) & IIf(fi_AddNew, "~New~", "~Modify~") & Chr(246) & "~" & txtGroupID.Text)
            gp_ShowConfirmMessage("Data Updated Successfully!", True)
            ' Reloading reselects the saved ID and clears new-group mode.
            fp_LoadGroups(txtGroupID.Text)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Deletes the shown group and its member list after asking.</summary>
    Private Sub cmdDelete_Click()
        If fi_AddNew Or lstGroups.SelectedIndex < 0 Then Exit Sub
        ' No is the default button, so pressing Enter does not delete.
        If MessageBox.Show("Are you sure you want to delete the group " & txtGroupID.Text & "?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            ' Member rows are removed before the group row, so no detail rows are left pointing at
            ' a deleted group.
            mdlScreenTools.gf_ExecuteWithID("DELETE FROM " & fs_Names(3) & " WHERE " & fs_Names(1) & " = ?", txtGroupID.Text)
            mdlScreenTools.gf_ExecuteWithID("DELETE FROM " & fs_Names(0) & " WHERE " & fs_Names(1) & " = ?", txtGroupID.Text)
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & fs_Names(0) & "~" & Chr(246) & "~Delete~" & Chr(246) & "~" & txtGroupID.Text)
            fp_LoadGroups("")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbar keys are routed to the matching actions; kClose only closes the form.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : cmdNew_Click()
            Case "kSave" : cmdUpdate_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kClose" : Me.Close()
        End Select
    End Sub

End Class
