Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' Layout helpers shared by the designers of the plain list screens written for the program's
''' missing screens (projects, employees, vendors, codes, groups and their dialogs).
''' </summary>
Friend Module mdlScreenTools

    ''' <summary>
    ''' Adds one tool per "key|caption" to the manager and an instance of it to the toolbar.
    ''' kSearch is a text box (its caption unused), kFilters a state button, every other key a button.
    ''' </summary>
    Friend Sub gp_AddTools(ByVal pTB As UltraToolbarsManager, ByVal pBar As UltraToolbar, ByVal ParamArray pTools() As String)
        For Each lsTool As String In pTools
            Dim lsPart() As String = lsTool.Split("|"c)
            Dim loRoot As ToolBase = fp_NewTool(lsPart(0))
            ' A text box shows its text, not a caption.
            If Not TypeOf loRoot Is TextBoxTool Then loRoot.SharedProps.Caption = lsPart(1)
            pTB.Tools.Add(loRoot)
            pBar.Tools.Add(fp_NewTool(lsPart(0)))
        Next
    End Sub

    Private Function fp_NewTool(ByVal pKey As String) As ToolBase
        Select Case pKey
            Case "kSearch"
                Return New TextBoxTool(pKey)
            Case "kFilters"
                Return New StateButtonTool(pKey, "")
            Case Else
                Return New ButtonTool(pKey)
        End Select
    End Function

    ''' <summary>Puts a caption label and its control on row pRow of a page.</summary>
    Friend Sub gp_AddField(ByVal pParent As Control, ByVal pLabel As Label, ByVal pCaption As String, ByVal pControl As Control, ByVal pRow As Integer)
        pLabel.Text = pCaption
        pLabel.Location = New Point(8, 14 + pRow * 28)
        pLabel.Size = New Size(110, 20)
        pControl.Location = New Point(120, 12 + pRow * 28)
        pControl.Width = 220
        pControl.TabIndex = pRow
        pParent.Controls.Add(pLabel)
        pParent.Controls.Add(pControl)
    End Sub

    ''' <summary>Shows only the named columns of a band, in that order.</summary>
    Friend Sub gp_ShowColumns(ByVal pBand As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal ParamArray pKeys() As String)
        For Each loCol As Infragistics.Win.UltraWinGrid.UltraGridColumn In pBand.Columns
            loCol.Hidden = (Array.IndexOf(pKeys, loCol.Key) < 0)
        Next
        ' A header set to a place moves there and shifts the others on: the places are set 0, 1, 2... in turn.
        For liPos As Integer = 0 To pKeys.Length - 1
            pBand.Columns(pKeys(liPos)).Header.VisiblePosition = liPos
        Next
    End Sub

    ''' <summary>True when pTable has a row whose pColumn is pID.</summary>
    Friend Function gf_IDExists(ByVal pTable As String, ByVal pColumn As String, ByVal pID As String) As Boolean
        gp_cnGlobal(True)
        Using cmd As New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM " & pTable & " WHERE " & pColumn & " = ?", cnGlobal)
            cmd.Parameters.AddWithValue("@ID", pID)
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>Runs a statement whose only value is the ID in its one parameter.</summary>
    Friend Function gf_ExecuteWithID(ByVal pSQL As String, ByVal pID As String) As Integer
        gp_cnGlobal(True)
        Using cmd As New System.Data.OleDb.OleDbCommand(pSQL, cnGlobal)
            cmd.Parameters.AddWithValue("@ID", pID)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' The condition " AND pColumn IN (?, ...)" for the IDs that the filter screen saved for
    ''' pCaller (its list pGrid, when its box pCheckBox is ticked); the IDs go into pValues.
    ''' </summary>
    Friend Function gf_FilterIn(ByVal pCaller As String, ByVal pCheckBox As String, ByVal pGrid As String, ByVal pColumn As String, ByVal pValues As List(Of String)) As String
        If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", pCaller, pCheckBox, False) <> "True" Then Return ""
        Dim lsSaved As String = GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", pCaller & "\Filters", pGrid, "") & ""
        If lsSaved.Trim = "" Then Return ""
        Dim lsMarks As New List(Of String)
        For Each lsID As String In lsSaved.Split(Chr(246))
            pValues.Add(lsID.Trim)
            lsMarks.Add("?")
        Next
        Return " AND " & pColumn & " IN (" & String.Join(", ", lsMarks.ToArray) & ")"
    End Function

    ''' <summary>Opens the filter screen for the calling list screen, as the client screen does.</summary>
    Friend Sub gp_ShowFilter(ByVal pCaller As Form, ByVal pTB As UltraToolbarsManager)
        pTB.Tools("kSetFilter").SharedProps.Enabled = False
        gstrCallerFormName = pCaller.Name
        Dim FrmObj As frmFilter = New frmFilter
        If gb_NonMdi Then
            FrmObj.ShowInTaskbar = True
        Else
            FrmObj.MdiParent = frmMain.DefInstance
        End If
        FrmObj.Show()
        FrmObj.BringToFront()
        pTB.Tools("kSetFilter").SharedProps.Enabled = True
    End Sub

    ''' <summary>
    ''' Binds a control's property to a column. Each change goes to the row at once: a toolbar click
    ''' takes no focus, so no validation would carry the last edit over before a save.
    ''' </summary>
    Friend Sub gp_Bind(ByVal pControl As Control, ByVal pProperty As String, ByVal pSource As Object, ByVal pColumn As String)
        pControl.DataBindings.Add(pProperty, pSource, pColumn, True, DataSourceUpdateMode.OnPropertyChanged, "")
    End Sub

    ''' <summary>
    ''' A screen's rights from its security list (0 read, 1 modify, 2 delete, 3 add new) and its
    ''' entry pMainRight of the main rights; False, after a message, when the user may not read.
    ''' </summary>
    Friend Function gf_ScreenRights(ByVal pSec() As String, ByVal pMainRight As Integer, ByRef pAllowUpdate As Boolean, ByRef pAllowDelete As Boolean, ByRef pAllowAddNew As Boolean) As Boolean
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Return True
        If pSec(0) = 0 Or gi_MainSec(pMainRight) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        pAllowUpdate = (pSec(1) <> 0)
        pAllowDelete = (pSec(2) = 1)
        pAllowAddNew = (pSec(3) <> 0)
        Return True
    End Function

    ''' <summary>Activates and selects the first grid row whose cell in one of pColumns is pID (in any case); Nothing when none is.</summary>
    Friend Function gf_ActivateRow(ByVal pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal pID As String, ByVal ParamArray pColumns() As String) As Infragistics.Win.UltraWinGrid.UltraGridRow
        For i As Integer = 0 To pGrid.Rows.Count - 1
            For Each lsColumn As String In pColumns
                If String.Compare(pGrid.Rows(i).Cells(lsColumn).Text, pID, True) = 0 Then
                    pGrid.Rows(i).Activated = True
                    pGrid.Rows(i).Selected = True
                    Return pGrid.Rows(i)
                End If
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads pSQL (its ? marks filled from pValues in turn) through the adapter into the table pTable
    ''' of pData, emptied first; the command builder is made once and learns the new command.
    ''' </summary>
    Friend Sub gp_FillTable(ByVal pAdapter As System.Data.OleDb.OleDbDataAdapter, ByRef pBuilder As System.Data.OleDb.OleDbCommandBuilder, ByVal pSQL As String, ByVal pValues As List(Of String), ByVal pData As DataSet, ByVal pTable As String)
        gp_cnGlobal(True)
        pAdapter.SelectCommand.Connection = cnGlobal
        pAdapter.SelectCommand.CommandText = pSQL
        pAdapter.SelectCommand.Parameters.Clear()
        For Each lsValue As String In pValues
            pAdapter.SelectCommand.Parameters.AddWithValue("@ID", lsValue)
        Next
        If pBuilder Is Nothing Then pBuilder = New System.Data.OleDb.OleDbCommandBuilder(pAdapter)
        pBuilder.RefreshSchema()
        If pData.Tables(pTable) IsNot Nothing Then pData.Tables(pTable).Clear()
        pAdapter.Fill(pData, pTable)
    End Sub

    ''' <summary>The record tools of a one-record screen follow the rows, the add-new state and the permissions.</summary>
    Friend Sub gp_EnableRecordTools(ByVal pTB As UltraToolbarsManager, ByVal pHasRows As Boolean, ByVal pAddNew As Boolean, ByVal pAllowAddNew As Boolean, ByVal pAllowUpdate As Boolean, ByVal pAllowDelete As Boolean)
        pTB.Tools("kNew").SharedProps.Enabled = pAllowAddNew And Not pAddNew
        pTB.Tools("kSave").SharedProps.Enabled = pAllowUpdate And (pHasRows Or pAddNew)
        pTB.Tools("kCancel").SharedProps.Enabled = pAddNew
        pTB.Tools("kDelete").SharedProps.Enabled = pAllowDelete And pHasRows And Not pAddNew
    End Sub

    ''' <summary>The position in the manager's list of the data row pRow; -1 when it is not there.</summary>
    Friend Function gf_ListPosition(ByVal pManager As CurrencyManager, ByVal pRow As DataRow) As Integer
        Dim dv As DataView = CType(pManager.List, DataView)
        For i As Integer = 0 To dv.Count - 1
            If dv(i).Row Is pRow Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Writes the text of pForm's focused box to its bound row: on Mono ending the edit takes nothing from the boxes.</summary>
    Friend Sub gp_WriteFocused(ByVal pForm As ContainerControl)
        If pForm.ActiveControl Is Nothing Then Exit Sub
        For Each b As Binding In pForm.ActiveControl.DataBindings : b.WriteValue() : Next
    End Sub

    ''' <summary>
    ''' Ends the edit of a one-record screen's current record; when a record changed, saves the
    ''' table after asking (where the user may update) or drops its changes.
    ''' </summary>
    Friend Sub gp_OfferSave(ByVal pManager As CurrencyManager, ByVal pData As DataSet, ByVal pTable As String, ByVal pAdapter As System.Data.OleDb.OleDbDataAdapter, ByVal pAllowUpdate As Boolean)
        If pManager Is Nothing OrElse pManager.Count = 0 Then Exit Sub
        pManager.EndCurrentEdit()
        If Not pData.HasChanges(DataRowState.Modified) Then Exit Sub
        If pAllowUpdate AndAlso MessageBox.Show("Save Changes to previous record?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            pAdapter.Update(pData.Tables(pTable))
        Else
            pData.Tables(pTable).RejectChanges()
        End If
    End Sub

    ''' <summary>
    ''' Saves a one-record screen's current record: stamps it, ends its edit and, when anything
    ''' changed, writes the table; a new record (its ID in pIDColumn) joins the groups of kind pKind
    ''' that include all. The save is logged as pKind and confirmed.
    ''' </summary>
    Friend Sub gp_SaveCurrent(ByVal pManager As CurrencyManager, ByVal pData As DataSet, ByVal pTable As String, ByVal pAdapter As System.Data.OleDb.OleDbDataAdapter, ByVal pIDColumn As String, ByVal pKind As String, ByVal pAddNew As Boolean)
        Dim drv As DataRowView = CType(pManager.Current, DataRowView)
        drv("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
        pManager.EndCurrentEdit()
        If pData.HasChanges Then
            pAdapter.Update(pData.Tables(pTable))
            If pAddNew Then gp_UpdateGroupTables(CStr(drv(pIDColumn)), pKind)
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & pKind & "~" & Chr(246) & IIf(pAddNew, "~New~", "~Modify~") & Chr(246) & "~" & CStr(drv(pIDColumn)))
            gp_ShowConfirmMessage("Data Updated Successfully!", True)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a one-record screen's current record (its ID in pIDColumn) after asking, unless time
    ''' or expense entries use it; drops its group rows (pGroupSQL) and logs it as pKind. True when gone.
    ''' </summary>
    Friend Function gf_DeleteCurrent(ByVal pManager As CurrencyManager, ByVal pData As DataSet, ByVal pTable As String, ByVal pAdapter As System.Data.OleDb.OleDbDataAdapter, ByVal pIDColumn As String, ByVal pLabel As String, ByVal pGroupSQL As String, ByVal pKind As String) As Boolean
        Dim lsID As String = CStr(CType(pManager.Current, DataRowView)(pIDColumn))
        If MessageBox.Show("Are you sure you want to delete this " & pLabel & " record?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Return False
        If gf_IDExists("TimeEntry", pIDColumn, lsID) Or gf_IDExists("ExpenseLog", pIDColumn, lsID) Then
            MessageBox.Show(gs_BQAPPName & " has detected time or expense entries of this " & pLabel & "." & Chr(10) & "You must delete them prior to deleting the " & pLabel & ".", "Delete Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        pManager.RemoveAt(pManager.Position)
        pAdapter.Update(pData.Tables(pTable))
        gf_ExecuteWithID(pGroupSQL, lsID)
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & pKind & "~" & Chr(246) & "~Delete~" & Chr(246) & "~" & lsID)
        Return True
    End Function

    ''' <summary>
    ''' True when the ID box of the employee or vendor screen holds an ID the record may take: not
    ''' empty (else the General page is shown), not reserved and, for a new record, not used by any
    ''' employee or vendor. Else it tells why and puts the focus on the box.
    ''' </summary>
    Friend Function gf_CheckEmployeeID(ByVal pBox As TextBox, ByVal pTabs As Infragistics.Win.UltraWinTabControl.UltraTabControl, ByVal pLabel As String, ByVal pAddNew As Boolean) As Boolean
        pBox.Text = pBox.Text.Trim()
        If pBox.Text = "" Then
            MessageBox.Show(pLabel & " ID is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            pTabs.SelectedTab = pTabs.Tabs("General")
            pBox.Focus()
            Return False
        ElseIf pBox.Text = "_Add New ..." Then
            MessageBox.Show("'Add New ...' is a reserved word for " & gs_BQAPPName, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            pBox.Text = ""
            pBox.Focus()
            Return False
        ElseIf pAddNew AndAlso gf_IDExists("Employee", "EmployeeID", pBox.Text) Then
            MessageBox.Show("The ID " & pBox.Text & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            pBox.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Saves a code screen's grid (table pTable, of the data file's table of that name): every new
    ''' code needs a code (the ID in pIDColumn is code:sub and must be new), then all changes go to
    ''' the data file; new codes join the groups that include all. Changes are logged as pTable.
    ''' </summary>
    Friend Sub gp_SaveCodes(ByVal pData As DataSet, ByVal pTable As String, ByVal pAdapter As System.Data.OleDb.OleDbDataAdapter, ByVal pCodeColumn As String, ByVal pSubColumn As String, ByVal pIDColumn As String, ByVal pLabel As String)
        Dim ltbl As DataTable = pData.Tables(pTable)
        Dim lsNewIDs As New List(Of String)
        For Each lRow As DataRow In ltbl.Select("", "", DataViewRowState.Added)
            Dim lsCode As String = (lRow(pCodeColumn) & "").Trim
            Dim lsSub As String = (lRow(pSubColumn) & "").Trim
            If lsCode = "" Then
                MessageBox.Show(pLabel & " Code is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If lsCode = "_Add New ..." Then
                MessageBox.Show("'Add New ...' is a reserved word for " & gs_BQAPPName, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If ltbl.Select(pIDColumn & " = '" & (lsCode & ":" & lsSub).Replace("'", "''") & "'").Length > 0 Or gf_IDExists(pTable, pIDColumn, lsCode & ":" & lsSub) Then
                MessageBox.Show("The ID " & lsCode & ":" & lsSub & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            lRow(pCodeColumn) = lsCode
            If lsSub = "" Then lRow(pSubColumn) = DBNull.Value Else lRow(pSubColumn) = lsSub
            lRow(pIDColumn) = lsCode & ":" & lsSub
            lsNewIDs.Add(lsCode & ":" & lsSub)
        Next
        For Each lRow As DataRow In ltbl.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            lRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & pTable & "~" & Chr(246) & IIf(lRow.RowState = DataRowState.Added, "~New~", "~Modify~") & Chr(246) & "~" & lRow(pIDColumn))
        Next
        If pData.HasChanges Then
            pAdapter.Update(ltbl)
            For Each lsID As String In lsNewIDs
                gp_UpdateGroupTables(lsID, pTable)
            Next
            gp_ShowConfirmMessage("Data Updated Successfully!", True)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a code screen's selected codes (the active one when none is selected) after asking;
    ''' a code that pUsedIn's rows use (pUsedBy tells by what) stays. Each deleted code leaves its
    ''' groups and is logged as pTable.
    ''' </summary>
    Friend Sub gp_DeleteCodes(ByVal pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal pData As DataSet, ByVal pTable As String, ByVal pAdapter As System.Data.OleDb.OleDbDataAdapter, ByVal pIDColumn As String, ByVal pLabel As String, ByVal pUsedIn As String, ByVal pUsedBy As String)
        If pGrid.Selected.Rows.Count = 0 And pGrid.ActiveRow IsNot Nothing Then pGrid.ActiveRow.Selected = True
        If pGrid.Selected.Rows.Count = 0 Then Exit Sub
        If MessageBox.Show("Are you sure you want to delete the selected " & pLabel & " record(s)?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Dim lRows As New List(Of DataRowView)
        For Each lGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow In pGrid.Selected.Rows
            lRows.Add(gf_RowView(pData.Tables(pTable), lGridRow))
        Next
        For Each drv As DataRowView In lRows
            Dim lsID As String = drv(pIDColumn) & ""
            If lsID <> "" AndAlso gf_IDExists(pUsedIn, pIDColumn, lsID) Then
                MessageBox.Show(lsID & " is used by " & pUsedBy & " and cannot be deleted.", "Delete Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Continue For
            End If
            drv.Delete()
            If lsID <> "" Then
                gf_ExecuteWithID("DELETE FROM " & pTable & "GroupDetail WHERE " & pIDColumn & " = ?", lsID)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & pTable & "~" & Chr(246) & "~Delete~" & Chr(246) & "~" & lsID)
            End If
        Next
        pAdapter.Update(pData.Tables(pTable).Select("", "", DataViewRowState.Deleted))
    End Sub

    ''' <summary>
    ''' Changes a code screen's selected codes (IDs in pIDColumn) together in frmChangeAE, over the
    ''' table pTable of pData, and shows the grid again.
    ''' </summary>
    Friend Sub gp_ChangeCodes(ByVal pOwner As Form, ByVal pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal pData As DataSet, ByVal pTable As String, ByVal pAdapter As System.Data.OleDb.OleDbDataAdapter, ByVal pIDColumn As String)
        Dim lsIDs As New List(Of String)
        For Each lGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow In pGrid.Selected.Rows
            lsIDs.Add("'" & (lGridRow.Cells(pIDColumn).Value & "").Replace("'", "''") & "'")
        Next
        Using loChange As New frmChangeAE
            loChange.callingForm = pTable
            loChange.dataSource = pData
            loChange.dataAdapter = pAdapter
            loChange.tableSource = pTable
            loChange.selectedID = pIDColumn & " IN (" & String.Join(",", lsIDs.ToArray) & ")"
            loChange.dialogLeft = pOwner.Left + 40
            loChange.dialogTop = pOwner.Top + 40
            loChange.ShowDialog(pOwner)
        End Using
        pGrid.Refresh()
    End Sub

    ''' <summary>The data row behind a grid row that shows pTable's default view.</summary>
    Friend Function gf_RowView(ByVal pTable As DataTable, ByVal pRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As DataRowView
        If pRow Is Nothing OrElse pRow.ListIndex < 0 Then Return Nothing
        Return pTable.DefaultView(pRow.ListIndex)
    End Function

    ''' <summary>
    ''' The first and last day of a time frame: the day, week or month of pFrom, or pFrom to pToDay
    ''' for any other frame; False for "All".
    ''' </summary>
    Friend Function gf_DateRange(ByVal pFrame As String, ByVal pToDay As Date, ByRef pFrom As Date, ByRef pTo As Date) As Boolean
        Select Case pFrame
            Case "All" : Return False
            Case "Day" : pTo = pFrom
            Case "Week"
                pFrom = pFrom.AddDays(-Weekday(pFrom) + 1)
                pTo = pFrom.AddDays(6)
            Case "Month"
                pFrom = New Date(pFrom.Year, pFrom.Month, 1)
                pTo = pFrom.AddMonths(1).AddDays(-1)
            Case Else : pTo = pToDay
        End Select
        Return True
    End Function

    ''' <summary>The tools of an entry grid screen follow the rows, the copied entries and the permissions.</summary>
    Friend Sub gp_EnableEntryTools(ByVal pTB As UltraToolbarsManager, ByVal pHasRows As Boolean, ByVal pHasCopied As Boolean, ByVal pAllowAddNew As Boolean, ByVal pAllowUpdate As Boolean, ByVal pAllowDelete As Boolean)
        pTB.Tools("kNew").SharedProps.Enabled = pAllowAddNew
        pTB.Tools("kSave").SharedProps.Enabled = pAllowUpdate Or pAllowAddNew
        pTB.Tools("kDelete").SharedProps.Enabled = pAllowDelete And pHasRows
        pTB.Tools("kChange").SharedProps.Enabled = pAllowUpdate And pHasRows
        pTB.Tools("kCopy").SharedProps.Enabled = pHasRows
        pTB.Tools("kPaste").SharedProps.Enabled = pAllowAddNew And pHasCopied
    End Sub

    ''' <summary>The data rows (in pView) of the grid's selected rows, or of its active row.</summary>
    Friend Function gf_SelectedRows(ByVal pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal pView As DataView) As List(Of DataRow)
        Dim loRows As New List(Of DataRow)
        For Each loRow As Infragistics.Win.UltraWinGrid.UltraGridRow In pGrid.Selected.Rows
            If loRow.ListIndex >= 0 Then loRows.Add(pView(loRow.ListIndex).Row)
        Next
        If loRows.Count = 0 AndAlso pGrid.ActiveRow IsNot Nothing AndAlso pGrid.ActiveRow.ListIndex >= 0 Then loRows.Add(pView(pGrid.ActiveRow.ListIndex).Row)
        Return loRows
    End Function

End Module
