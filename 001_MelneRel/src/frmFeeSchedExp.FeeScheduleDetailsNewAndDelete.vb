' Manages expense fee schedules on a form. It loads the detail rows of the selected schedule into
' gridFSExp. It creates a new schedule header from the values in frmPanSEB and can copy the detail
' rows of an existing schedule into it. It deletes schedules and selected detail rows, and
' switches the filter check boxes on or off. The methods share the dataset dsEFS: its "EFS" table
' holds schedule headers and its "EFSDetails" table holds the detail rows. After filter changes
' and deletions, fp_GetFSDetails reloads the grid.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Spell
Imports C1.Win.C1Spell.Dialog
Imports Microsoft.VisualBasic.CallType
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Shared
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports System.ComponentModel
Partial Public Class frmFeeSchedExp
	Inherits System.Windows.Forms.Form

#Region "Designer Code"

#Region "Upgrade Support "
    ''' <summary>
    ''' Builds a new form whenever none is cached or the cached one is disposed, and
    ''' m_InitializingDefInstance is True only during that construction. When fbAllowRead is False,
    ''' the getter drops the cached form and returns Nothing, so the next read builds a fresh
    ''' instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmFeeSchedExp
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmFeeSchedExp()
                m_InitializingDefInstance = False
            End If
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmFeeSchedExp)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

#End Region

#Region "Dependencies"


#End Region

#Region "Variables"
    'init dataset
	'Flags
    ' is in insertmode
    ' Turned on when user clicks New button on tool bar
#End Region

#Region "Form"

    '************************************************************
    'Description:
    '           Gets the FS Details from the database
    'Parameters:
    '   Inputs: -
    '    Return: -
    '************************************************************
    Friend Sub fp_GetFSDetails()
        Dim s_Sql As String

        ' To avoid unnecessary calls when filtering after filterout is done
        If fbFilterInProgress Then Exit Sub
        ' With Resume Next, a failure in any later step is skipped silently; only the Fill is
        ' checked, because Err is cleared just before it.
        On Error Resume Next
        gp_cnGlobal(True)
        'Turn redraw OFF
        gridFSExp.BeginUpdate()

        ' Pending edits on the active row are cancelled before the reload, so they are not
        ' committed while the table underneath is being cleared.
        If gridFSExp.ActiveRow IsNot Nothing Then
            gridFSExp.ActiveRow.CancelUpdate()
        End If

        ' fp_SetFilters has to run first because it sets fs_Where(0), which replaces the default
        ' WHERE clause.
        fp_SetFilters()
        s_Sql = "SELECT Amount, EGID, EmployeeID, ExpCost, ExpID, FSCounter, FSExpID, FSExpMarkup, LastUpdated," _
                & " QBLinkID, Reimbursable, Tax1_Rate, Tax2_Rate, Tax3_Rate, XGID" _
                & " FROM FeeScheduleDetailExp "
        ' A Nothing or empty fs_Where(0) becomes "" after concatenation, so the query falls back
        ' to the combo's FSExpID. Single quotes are doubled there, so O'Neil becomes O''Neil. A
        ' non-empty fs_Where(0) follows the FROM clause directly and must carry its own WHERE.
        If Not fs_Where(0) & "" = "" Then
            s_Sql = s_Sql + fs_Where(0)
        Else
            s_Sql += " WHERE FeeScheduleDetailExp.FSExpID = '" & Replace(cmbExpFS.Value & "", "'", "''") & "'"
        End If

        Err.Clear()
        ' The table is cleared before Fill so the reload replaces the earlier rows instead of
        ' adding to them.
        If dsEFS.Tables.Item("EFSDetails") IsNot Nothing Then
            dsEFS.Tables.Item("EFSDetails").Clear()
        End If
        OleDbDataAdapter1.SelectCommand.CommandText = s_Sql
        OleDbDataAdapter1.Fill(dsEFS, "EFSDetails")
        If Err.Number <> 0 Then
            gp_ErrHandler(Err.Number, ErrorToString(), "frmFeeSchedExp_fp_GetFSDetails", False, True)
            Err.Clear()
        End If


        ' Adds a blank row to the first band while drawing is suspended. The count check keeps
        ' ScrollRowIntoView from touching Rows.Item(0) when the grid is empty.
        gridFSExp.DisplayLayout.Bands(0).AddNew()
        If gridFSExp.Rows.Count > 0 Then
            gridFSExp.ActiveRowScrollRegion.ScrollRowIntoView(gridFSExp.Rows.Item(0))
        End If

        'Turn redraw ON
        gridFSExp.EndUpdate()
        fp_GetStatus()
    End Sub

    '************************************************************
    'Description:   Method which called if New FSExpID is created 
    '               using frmPanSEB
    'Parameters:
    '   Inputs:     new widget type
    '   Returns: -
    '************************************************************
	Sub fp_NewFS(ByRef NewType As String, ByRef FSExpID As String)
        Dim ls_Sql As String
        Dim l_CommandADO As OleDbDataAdapter
        Dim ldr_NewRow As DataRow
        Dim l_dsSource As DataSet

        On Error GoTo ErrHandle

        ' AfterRowUpdate is turned off while rows are added in code, so the grid's handler does
        ' not act on them. It is turned back on both at the normal exit and in ErrHandle.
        gridFSExp.EventManager.SetEnabled(GridEventIds.AfterRowUpdate, False)

        ' Emptying the details first means the later Update finds only the copied rows in the
        ' Added state.
        If dsEFS.Tables.Item("EFSDetails") IsNot Nothing Then
            dsEFS.Tables.Item("EFSDetails").Clear()
        End If
        'create a new row 
        Dim dRow As DataRow = dsEFS.Tables.Item("EFS").NewRow
        If cmbExpFS.Rows.Count > 0 Then
            cmbExpFS.SelectedRow = cmbExpFS.Rows(0)
        End If

        'try with cmbFS active row 
        With frmPanSEB.DefInstance
            ' The header takes its ID and trimmed description from the dialog. FSName stays DBNull
            ' when the description is blank, and the INSERT then writes an empty string, because
            ' DBNull & "" gives "".
            dRow("Status") = "Active"
            dRow("FSExpID") = .txtNewID.Text.Trim
            If .txtNewDesc.Text.Trim <> "" Then dRow("FSName") = .txtNewDesc.Text.Trim

            'Add new row to dsEFS
            dsEFS.Tables("EFS").Rows.Add(dRow)

            ls_Sql = "INSERT INTO FeeScheduleExp(FSExpID,FSName,Status) VALUES("
            ls_Sql += "'" & Replace(dRow("FSExpID") & "", "'", "''") & "',"
            ls_Sql += "'" & Replace(dRow("FSName") & "", "'", "''") & "',"
            ls_Sql += "'" & Replace(dRow("Status") & "", "'", "''") & "');"

            gf_ExecuteQueryScalar(ls_Sql, Nothing)
            ' Runs after the INSERT succeeds and marks the row Unchanged, so an adapter update on
            ' "EFS" would not insert it a second time.
            dRow.AcceptChanges()
            ' The log entry joins user ID, area, action and schedule ID with "~" and Chr(246)
            ' separators.
            WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Expense Fee Schedule~" _
            + Chr(246) + "~New~" + Chr(246) + "~EFS ID:" + frmPanSEB.DefInstance.txtNewID.Text.Trim)


            cmbExpFS.Text = .txtNewID.Text.Trim
            txtDesc.Text = .txtNewDesc.Text.Trim

            ' Lets pending window messages, including those raised by setting the combo text, be
            ' processed before any copying starts.
            System.Windows.Forms.Application.DoEvents()


            ' Detail rows are copied only when NewType is "FSEXPID"; any other value creates just
            ' the header. The source schedule is the one named in cmbGenBasedOn.
            Select Case NewType
                Case "FSEXPID"
                    l_dsSource = New DataSet
                    ls_Sql = "SELECT Amount, EGID, EmployeeID, ExpCost, ExpID, FSCounter, FSExpID, FSExpMarkup, LastUpdated," _
                           & " QBLinkID, Reimbursable, Tax1_Rate, Tax2_Rate, Tax3_Rate, XGID" _
                           & " FROM FeeScheduleDetailExp" _
                           & " WHERE FSExpID = '" + Replace(.cmbGenBasedOn.Text.Trim, "'", "''") + "'"
                    l_CommandADO = New OleDbDataAdapter(ls_Sql, gs_ConnectString)
                    l_CommandADO.Fill(l_dsSource, "Source")

                    ' Each source row is copied whole through ItemArray, which works because both
                    ' SELECT lists name the same columns in the same order. For example, three
                    ' detail rows under schedule A become three Added rows under the new ID, each
                    ' with a fresh FSCounter GUID and a LastUpdated of the current UTC time.
                    For li_Row As Integer = 0 To (l_dsSource.Tables("Source").Rows.Count - 1)
                        ldr_NewRow = dsEFS.Tables("EFSDetails").NewRow
                        ldr_NewRow.ItemArray = l_dsSource.Tables("Source").Rows(li_Row).ItemArray
                        ldr_NewRow.Item("FSCounter") = System.Guid.NewGuid()
                        ldr_NewRow.Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        ldr_NewRow.Item("FSExpID") = Trim(.txtNewID.Text)
                        dsEFS.Tables("EFSDetails").Rows.Add(ldr_NewRow)
                    Next

                    System.Windows.Forms.Application.DoEvents()
                    If dsEFS.HasChanges(DataRowState.Added) Then
                        ' Only rows in the Added state are passed to Update, so the copies are
                        ' sent as inserts and nothing else.
                        OleDbDataAdapter1.Update(dsEFS.Tables.Item("EFSDetails").Select(Nothing, Nothing, DataViewRowState.Added))
                    End If

                    cmbExpFS.Text = .txtNewID.Text.Trim
                    txtDesc.Text = .txtNewDesc.Text.Trim
                    l_CommandADO = Nothing
                    ldr_NewRow = Nothing
            End Select
        End With

        gridFSExp.EventManager.SetEnabled(GridEventIds.AfterRowUpdate, True)
        System.Windows.Forms.Application.DoEvents()
        Exit Sub

ErrHandle:

		gridFSExp.EventManager.SetEnabled(GridEventIds.AfterRowUpdate, True)

		' This error number is shown to the user as an ID that is too short. Every error path
		' resumes at ResetAddNew, which sets fi_AddNewMode to 0; the normal exit leaves it
		' unchanged.
		If Err.Number = -2147217887 Then
			MsgBox(" Fee Schedule ID should be at least one character long.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Warning")
			Resume ResetAddNew
		End If

		MsgBox("Error Occurred. fp_NewFSExpErrhandler", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, " Error No. " & Err.Number)
		Resume ResetAddNew

ResetAddNew:
		fi_AddNewMode = 0
	End Sub

	Private Sub chkFilterStatus_MouseUp()
		' To avoid unnecessary calls when filtering after filterout is done
		If fbFilterInProgress Then Exit Sub
		On Error GoTo ErrHandle

		' When the kFilters state button is checked, all four filter boxes are checked; otherwise
		' they are cleared. fi_FiltersOff is held at 1 only while they are being cleared, then set
		' back to 0. Either way the grid is reloaded afterwards.
		If CType(TB.Tools.Item("kFilters"), StateButtonTool).Checked = True Then
			chkExpense.CheckState = System.Windows.Forms.CheckState.Checked
			chkXG.CheckState = System.Windows.Forms.CheckState.Checked
			chkEmp.CheckState = System.Windows.Forms.CheckState.Checked
			chkEG.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			fi_FiltersOff = 1
			chkExpense.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkExpense.Checked = False
			chkXG.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkEmp.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkEG.CheckState = System.Windows.Forms.CheckState.Unchecked
			fi_FiltersOff = 0

		End If
		fp_GetFSDetails()
		Exit Sub

ErrHandle:
		gp_ErrHandler(Err.Number, ErrorToString(), "frmFeeSchedExp_chkFilterStatus_MouseUp", False, True)
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub cmdDelete_Click()
		Try
			' Returns quietly on an empty grid and with a message when no row is selected.
			' Exceptions from DeleteSelectedRows go to gp_ExceptionHandler.
			If gridFSExp.Rows.Count < 1 Then Exit Sub
			If gridFSExp.Selected.Rows.Count < 1 Then
				MsgBox("Please select at least one row to delete", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Message")
				Exit Sub
			End If

			gridFSExp.DeleteSelectedRows()
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		End Try
	End Sub

	Private Sub cmdDeleteFS_Click()
        Dim ls_Sql As String
        Dim ldr_ArrRows() As DataRow
        Dim li_ProjCount As Integer

        On Error GoTo ErrHandle

        If Me.cmbExpFS.Rows.Count < 1 Then Exit Sub
        ' Deletion proceeds only from the first tab; any other tab gets a warning.
        If Me.tabFS.SelectedTab.Index <> 0 Then
            ' Filters tab is selected
            MessageBox.Show("Nothing selected", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Me.cmbExpFS.Text.Trim = "" Then Exit Sub
        If cmbExpFS.Rows.Count = 0 Then Exit Sub

        'Check if project using this FS
        li_ProjCount = gf_ExecuteQueryScalar("SELECT Count(FSExpID) FROM Project WHERE FSExpID ='" & Replace(cmbExpFS.Value & "", "'", "''") & "'", cnGlobal)

		If li_ProjCount > 0 Then
            If MessageBox.Show("Some of your " & gs_Project_CusLabels(0) & " are using this Fee Schedule." + ControlChars.CrLf + "Are you sure you want to delete it?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                'Filter on datasource FSExpID
                ldr_ArrRows = dsEFS.Tables.Item("EFS").Select("FSExpID='" & Replace(cmbExpFS.Value & "", "'", "''") & "'")
                ' Only the first matching header row is marked deleted in the dataset; the
                ' database row is removed by the separate DELETE statement. The "EFS" table is
                ' then cleared and refilled through fp_populateCombos.
                If ldr_ArrRows.Length > 0 Then ldr_ArrRows(0).Delete()

                'Delete records
                ls_Sql = "DELETE FROM FeeScheduleExp WHERE FSExpID = '" & Replace(cmbExpFS.Value & "", "'", "''") & "';"
                gf_ExecuteQueryScalar(ls_Sql, Nothing)

                WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Expense Fee Schedule~" _
                  + Chr(246) + "~Delete~" + Chr(246) + "~EFS ID:" + cmbExpFS.Text.Trim)

                dsEFS.Tables.Item("EFS").Clear()

                'Reset combo
                fp_populateCombos()

                'Clear this Fee Schedule from projects
                ls_Sql = "UPDATE Project "
                ls_Sql += "SET FSExpID = '' "
                ls_Sql += "WHERE FSExpID = '" + Replace(cmbExpFS.Text.Trim, "'", "''") + "';"
                gf_ExecuteQuery(ls_Sql, Nothing)
            Else
                Exit Sub
            End If
        Else
            'no project using this ExpID
            If MessageBox.Show("Are you sure you want to Delete this Fee Schedule?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                'Filter on datasource FSExpID
                ldr_ArrRows = dsEFS.Tables.Item("EFS").Select("FSExpID='" & Replace(cmbExpFS.Value & "", "'", "''") & "'")
                If ldr_ArrRows.Length > 0 Then ldr_ArrRows(0).Delete()

                'Delete records
                ls_Sql = "DELETE FROM FeeScheduleExp WHERE FSExpID = '" & Replace(cmbExpFS.Value & "", "'", "''") & "';"
                gf_ExecuteQueryScalar(ls_Sql, Nothing)

                WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Expense Fee Schedule~" _
                  + Chr(246) + "~Delete~" + Chr(246) + "~EFS ID:" + cmbExpFS.Text.Trim)

                dsEFS.Tables.Item("EFS").Clear()

                'Reset combo
                fp_populateCombos()
            Else
                Exit Sub
            End If

        End If

        ' Afterwards the first remaining header is shown, reading its first two columns as ID and
        ' name. With no headers left, the combo, grid and description are disabled.
        If dsEFS.Tables.Item("EFS").Rows.Count > 0 Then
            cmbExpFS.Text = dsEFS.Tables.Item("EFS").Rows(0).Item(0)
            txtDesc.Text = dsEFS.Tables.Item("EFS").Rows(0).Item(1)
        Else
            cmbExpFS.Text = ""
            txtDesc.Text = ""
            cmbExpFS.Enabled = False
            gridFSExp.Enabled = False
            txtDesc.Enabled = False
        End If
        System.Windows.Forms.Application.DoEvents()
		' Reloads the grid so it shows the details for whatever schedule the combo now holds.
		fp_GetFSDetails()

		If tabFS.SelectedTab.Key = "Filters" Then
			If gridExpenseID.Visible = True Then lpRemoveAddNewRow("ExpID", gridExpenseID)
			If gridExpEmpID.Visible = True Then lpRemoveAddNewRow("EmployeeID", gridExpEmpID)
			If gridExpGrpID.Visible = True Then lpRemoveAddNewRow("XGID", gridExpGrpID)
			If gridExpEmpGrpID.Visible = True Then lpRemoveAddNewRow("EGID", gridExpEmpGrpID)

		End If
		Exit Sub
ErrHandle:
		gp_ErrHandler(Err.Number, ErrorToString(), "frmEFS_cmdDeleteFS_Click()", False, True)
	End Sub

	Public Sub cmdNewFS_Click()
        ' blnIsInAddNew stops a second click from opening the dialog again. Both it and the kNew
        ' button are restored on the normal path and on the error path.
        If blnIsInAddNew Then Exit Sub
		blnIsInAddNew = True
		On Error GoTo ErrHandle

		TB.Tools.Item("kNew").SharedProps.Enabled = False

		'This variable used for marking if frmPanSEB used to create new FS from EFS or FFS
		gs_Formload = "EFS"
		tabFS.TabIndex = 0
		'Show form
		With frmPanSEB.DefInstance
			' ShowDialog blocks until frmPanSEB closes, so the Focus call and the re-enabling of
			' kNew run only after the dialog has been dismissed.
			.ShowDialog(Me)
			.txtNewID.Focus()
		End With
        TB.Tools.Item("kNew").SharedProps.Enabled = True
        System.Windows.Forms.Application.DoEvents()
        blnIsInAddNew = False

		Exit Sub

ErrHandle:
		gp_ErrHandler(Err.Number, ErrorToString(), "frmEFS_cmdNewFS_Click()", False, True)

        blnIsInAddNew = False
		TB.Tools.Item("kNew").SharedProps.Enabled = True
        Cursor.Current = Cursors.Default

    End Sub
#End Region

End Class
