' Maintains the CurrencyMultiplier table through an editable grid that writes each change straight
' back to the database. Construction checks permissions first, then builds an OLE DB adapter on
' the shared connection and fills a DataSet that the grid is bound to. Grid events do the saving:
' BeforeRowUpdate stamps a new Guid and timestamp and clamps the multiplier, and AfterRowUpdate
' sends the added or modified rows. Deletions go through a confirmation and a usage check against
' CLIENT and PROJECT before AfterRowsDeleted sends them. Window geometry, toolbar dock, autofit
' and grid sort are read from registry settings on load and saved again on close.
#Region "Imports"
Imports System.Math
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel
Imports System.IO
#End Region

Public Class frmCurrencyMultiplier
    ''' <summary>
    ''' Built in fp_LoadForm rather than by the designer, and declared WithEvents so that
    ''' OleDbDataAdapter1_RowUpdated runs for every row the adapter sends.
    ''' </summary>
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Private OleDbSelectCommand1 As OleDbCommand
    Private OleDbInsertCommand1 As OleDbCommand
    Private OleDbUpdateCommand1 As OleDbCommand
    Private OleDbDeleteCommand1 As OleDbCommand

    ''' <summary>
    ''' Holds the single "CurrencyMultiplier" table that the grid binds to; the adapter's Update
    ''' calls pick rows out of it by their row state.
    ''' </summary>
    Dim dsCurrencyType As DataSet = New DataSet
    ''' <summary>
    ''' True while the active row has a blank CurrencyID, meaning it has not been saved yet. Set in
    ''' AfterCellActivate and read in AfterRowUpdate to choose between inserting Added rows and
    ''' updating ModifiedCurrent rows.
    ''' </summary>
    Private blnInAddNewMode As Boolean = True
    'I have declared these to fix the problem when user select the add new or some other button immediately the calculator button is not enabled
    Private fbAllowAddNew As Boolean = True
    ''' <summary>
    ''' These permission flags are set by fp_SetCMSecurity, and fbAllowAddNew and fbAllowUpdate
    ''' decide the grid's AllowUpdate in AfterRowActivate; fbAllowRead is set to False just before a
    ''' denied user is refused.
    ''' </summary>
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    Private fbAllowPrint As Boolean = True
    Public fbAllowRead As Boolean = True
    ''' <summary>
    ''' Makes the first Tab press after loading jump to the first row's Country cell;
    ''' grdCurrencyType_KeyDown clears it after that one use.
    ''' </summary>
    Private fb_firstLoad As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because it touches tblMain and the grid. The data is
        ' therefore loaded before the Load event; on a permission refusal the form is closed here
        ' instead.
        fp_LoadForm()
    End Sub

    Private Sub frmCurrencyMultiplier_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A stored State of "2" is written on close only for a maximized window; any other value
        ' restores saved bounds, defaulting to 0, 0, 584 by 518.
        If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
            Me.SetBounds(gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), gf_GetRegSetting("BQ90", Me.Name, "Width", "584"), gf_GetRegSetting("BQ90", Me.Name, "Height", "518"))
        Else
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If

        ' A stored "1" moves the first toolbar to the bottom; any other value leaves it where the
        ' designer docked it.
        If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            Me.tblMain.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If

        ' The default "1" makes autofit checked when nothing is stored yet; only the check state
        ' is restored here, while the grid's AutoFitStyle is switched in tblMain_ToolClick.
        CType(Me.tblMain.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "AFC", "1"))

        ' Restores the saved grid sort, with "Country" as the fallback column; the sort is saved
        ' again in the FormClosed handler.
        gp_SortFromRegistry(grdCurrencyType, Me.Name, "RECORDSOURCE", "RECORDSORT", "Country")

        ' Usage tracking started here is ended in the FormClosed handler with the same form name.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub

    Private Sub fp_LoadForm()
        ' fp_SetCMSecurity throws CustomException only when read access is denied; the form then
        ' closes before any connection or query is touched.
        Try
            fp_SetCMSecurity()
        Catch ex As CustomException
            Me.Close()
            Exit Sub
        End Try
        ' Every adapter command below is bound to cnGlobal, so the shared connection has to exist
        ' before those assignments run.
        gp_cnGlobal(True) 'TO MAKE SURE CONNECTION GLOBAL EXISTS, AND CREATE IT IF NOT
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        ' Maps the adapter's default "Table" name to "CurrencyMultiplier", so Fill and the later
        ' Select calls all work on the same DataTable.
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "CurrencyMultiplier", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Country", "Country"), New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), New System.Data.Common.DataColumnMapping("CurrentMultiplier", "CurrentMultiplier"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT Country, CurrencyID, CurrentMultiplier, CurrencySymbol, DecimalChar, Sepa" & _
        "ratorChar, LastUpdated  FROM CurrencyMultiplier;"
        ' The grid's columns come from these seven selected fields, including the CurrencySymbol,
        ' DecimalChar and SeparatorChar columns that InitializeLayout captions.
        Me.OleDbSelectCommand1.Connection = cnGlobal

        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = "INSERT INTO CurrencyMultiplier(Country, CurrencyID, CurrentMultiplier, CurrencySy" & _
        "mbol, DecimalChar, SeparatorChar, LastUpdated) VALUES (?, ?, ?, ?, ?, ?, ?);"
        Me.OleDbInsertCommand1.Connection = cnGlobal
        ' OLE DB binds ? placeholders by position, so the seven parameters added by
        ' lp_AddParametersToCommand must stay in the same order as the column list above.
        Call lp_AddParametersToCommand(Me.OleDbInsertCommand1)
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = "UPDATE CurrencyMultiplier SET Country = ?, CurrencyID = ?, CurrentMultiplier = ?," & _
        " CurrencySymbol = ?, DecimalChar = ?, SeparatorChar = ?, LastUpdated = ? WHERE " & _
        "(CurrencyID = ?)"
        Me.OleDbUpdateCommand1.Connection = cnGlobal
        Call lp_AddParametersToCommand(Me.OleDbUpdateCommand1)
        ' Appended as the eighth parameter for the WHERE clause; it reads the Original row
        ' version, so the stored row is still matched even if the CurrencyID in the row has
        ' changed.
        Me.OleDbUpdateCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurrencyID", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM CurrencyMultiplier WHERE (CurrencyID = ?)"
        Me.OleDbDeleteCommand1.Connection = cnGlobal
        ' The delete matches on the row's original CurrencyID value, which a deleted DataRow still
        ' keeps.
        Me.OleDbDeleteCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurrencyID", System.Data.DataRowVersion.Original, Nothing))

        'First fill the dataset from the database.
        Me.OleDbDataAdapter1.Fill(dsCurrencyType, "CurrencyMultiplier")

        ' Setting DataSource raises grdCurrencyType_InitializeLayout, which captions, sizes and
        ' hides the bound columns.
        grdCurrencyType.DataSource = dsCurrencyType.Tables("CurrencyMultiplier")
        Call gp_MakeEnterActLikeTab(grdCurrencyType)
    End Sub
    ''' <summary>
    ''' Shared by the insert and update commands. The sizes 64, 4, 1 and 1 match the MaxLength
    ''' limits that InitializeLayout puts on the same grid columns, and each parameter takes its
    ''' value from the DataRow column of the same name.
    ''' </summary>
    Private Sub lp_AddParametersToCommand(ByVal cmd As OleDbCommand)
        cmd.Parameters.Add(New OleDbParameter("Country", OleDbType.VarWChar, 64, "Country"))
        cmd.Parameters.Add(New OleDbParameter("CurrencyID", OleDbType.Guid, 0, "CurrencyID"))
        cmd.Parameters.Add(New OleDbParameter("CurrentMultiplier", OleDbType.Single, 0, "CurrentMultiplier"))
        cmd.Parameters.Add(New OleDbParameter("CurrencySymbol", OleDbType.VarWChar, 4, "CurrencySymbol"))
        cmd.Parameters.Add(New OleDbParameter("DecimalChar", OleDbType.VarWChar, 1, "DecimalChar"))
        cmd.Parameters.Add(New OleDbParameter("SeparatorChar", OleDbType.VarWChar, 1, "SeparatorChar"))
        cmd.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.Date, 0, "LastUpdated"))
    End Sub
    Private Sub grdCurrencyType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdCurrencyType.InitializeLayout
        Dim colLayout As Infragistics.Win.UltraWinGrid.UltraGridLayout = grdCurrencyType.DisplayLayout()
        'turn on sorting in multi-column mode
        colLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        ' The template row at the bottom is where lp_AddNew and the kAdd tool start new entries.
        colLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom
        colLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended

        With colLayout.Bands(0)
            .Columns("Country").Width = 280
            ' CurrencyID and LastUpdated are hidden because BeforeRowUpdate fills them in rather
            ' than the user.
            .Columns("CurrencyID").Hidden = True
            .Columns("LastUpdated").Hidden = True
            .Columns("Country").Header.Caption = "     Country (Currency)"
            .Columns("CurrencySymbol").Header.Caption = "Symbol"
            .Columns("DecimalChar").Header.Caption = "Decimal Character"
            .Columns("SeparatorChar").Header.Caption = "Separator Character"
            .Columns("CurrentMultiplier").Header.Caption = "Current Multiplier"

            Dim int As Integer
            ' Every column is made editable at cell level; whether edits are actually allowed
            ' comes from Override.AllowUpdate, set in fp_SetCMSecurity and in AfterRowActivate.
            For int = 0 To .Columns.Count - 1
                .Columns(int).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            Next

            'Set maximum length of columns so that the user will not be allowed to view data if we exceed that length in Access database
            .Columns("Country").MaxLength = 64
            .Columns("CurrencySymbol").MaxLength = 4
            .Columns("DecimalChar").MaxLength = 1
            .Columns("SeparatorChar").MaxLength = 1

        End With
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Call GetRegistrySettings.gp_GetPreferences(Me.Name, sender, CType(sender.DisplayLayout.Bands(0).Columns.Count, Short), False, False)

    End Sub
    ''' <summary>
    ''' Dispatches toolbar clicks by tool key.
    ''' </summary>
    Private Sub tblMain_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tblMain.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                Try
                    Call gp_ShowHelp(184, Me)

                Catch ex As Exception
                    Call gp_ExceptionHandler(ex, False, True)
                End Try
            Case "kPrint"
                Try
                    Dim strSelRptPath As String
                    Dim astrCustFields(0) As String
                    Dim astrCustValues(0) As String
                    ' The wait cursor is reset both after printing and in the error handler.
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmSel As New frmSelectReport
                    frmSel.fs_CallingForm = "FRMCURRENCYMULTIPLIER"
                    frmSel.ShowDialog()
                    frmSel = Nothing
                    ' gs_SelectedRptPath is read after the report dialog closes; an empty path
                    ' ends the click without printing.
                    If gs_SelectedRptPath <> "" Then
                        strSelRptPath = gs_SelectedRptPath
                    Else
                        Exit Sub
                    End If

                    Call gp_PrintReport("PV", strSelRptPath, "", 0, astrCustFields, astrCustValues, "", False, "", False)
                    Cursor.Current = Cursors.Default
                Catch ex As Exception
                    Call gp_ExceptionHandler(ex, False, True)
                    Cursor.Current = Cursors.Default
                End Try
            Case "kDelete"

                ' DeleteRows raises BeforeRowsDeleted, where confirmation and the usage check
                ' happen, and then AfterRowsDeleted, which writes the deletion to the database.
                If grdCurrencyType.Selected.Rows.Count < 1 Then
                    MessageBox.Show("Please select at least one row(record) for deletion...", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    grdCurrencyType.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.DeleteRows, True, True)
                End If

            Case "kClose"

                Me.Close()

            Case "kSearch"

                ' The search tool and the kGo tool both run the same lp_SearchData.
                lp_SearchData()
            Case "kAutofit"
                Dim bFlag As Boolean = CType(tblMain.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
                If bFlag Then
                    grdCurrencyType.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    grdCurrencyType.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If
            Case "kGo"
                lp_SearchData()
            Case "kAdd"
                grdCurrencyType.Focus()
                ' Row 0 is activated only when the grid holds at least two rows (a count of 1
                ' gives 0, which is not greater than 0); lp_AddNew exits when no row is active.
                If grdCurrencyType.Rows.Count - 1 > 0 Then
                    grdCurrencyType.Rows(0).Activated = True
                End If
                lp_AddNew()
            Case "kCal"
                'Shell the Windows Calculator.
                Dim lngWindowHandle As Integer
                Try
                    ' Looks for an open window titled "Calculator" and starts calc.exe only when
                    ' none is found; any exception from the lookup or the launch shows the
                    ' not-found message.
                    lngWindowHandle = FindWindow(Nothing, "Calculator")
                    If lngWindowHandle <= 0 Then
                        Shell("calc.exe", AppWinStyle.MaximizedFocus)
                    End If
                Catch ex As Exception
                    MessageBox.Show("System Calculator not found!", "INFORMATION", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Case "kSelectAll"
                ' The empty-grid check keeps Rows(0) from being read when there are no rows.
                If grdCurrencyType.Rows.Count = 0 Then
                    Exit Select
                End If
                grdCurrencyType.Rows(0).Activated = True
                ' Rows.All adds every top-level row to the selection, so kDelete can then act on
                ' all of them.
                grdCurrencyType.Selected.Rows.AddRange(grdCurrencyType.Rows.All)
        End Select
    End Sub

    Private Sub frmCurrencyMultiplier_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Bounds are saved only for a normal window; a maximized window saves State "2" so the
        ' next load maximizes it, and a minimized window keeps the previously stored geometry and
        ' state.
        If Me.WindowState = FormWindowState.Normal Then
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If
        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.tblMain.Toolbars(0).DockedPosition)
        gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(Me.tblMain.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

        ' Saves the current sort under the same form name that gp_SortFromRegistry reads on load.
        SaveGridSort(Me.grdCurrencyType, Me.Name, "RECORDSORT", "RECORDSOURCE", "Country")

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub

    Private Sub lp_SearchData()
        'Procedure locates a row in grid based on contents of entered text
        If CType(Me.tblMain.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "" Then
            Exit Sub
        End If
        If Not fp_FindRow() Then
            MessageBox.Show("Not found in the list...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The result stays False both when the grid is empty (Exit Try skips the lookup) and when an
    ''' exception is reported, so lp_SearchData shows "Not found" in either case.
    ''' </summary>
    Private Function fp_FindRow() As Boolean
        'This function locates a row in grid based on contents of entered text
        Try
            If grdCurrencyType.Rows.Count < 1 Then
                Exit Try
            End If
            fp_FindRow = gp_FindRow(grdCurrencyType, CType(Me.tblMain.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "Country", "Country", "", "", "")
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    Private Sub grdCurrencyType_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurrencyType.AfterCellActivate
        ' A blank hidden CurrencyID marks a row that BeforeRowUpdate has not yet given a Guid,
        ' meaning a new, unsaved row.
        If Trim(Me.grdCurrencyType.ActiveRow.Cells("CurrencyID").Text.ToString.Trim) = "" Then
            blnInAddNewMode = True
        Else
            blnInAddNewMode = False
        End If
    End Sub

    Private Sub grdCurrencyType_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurrencyType.AfterRowsDeleted
        If dsCurrencyType.HasChanges(DataRowState.Deleted) Then
            ' Only rows in the Deleted state are passed, so the adapter runs just its
            ' DeleteCommand here; rows it sends successfully are accepted and leave the DataSet's
            ' pending changes.
            Me.OleDbDataAdapter1.Update(dsCurrencyType.Tables("CurrencyMultiplier").Select(Nothing, Nothing, DataViewRowState.Deleted))
        End If
    End Sub

    Private Sub grdCurrencyType_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdCurrencyType.AfterRowUpdate
        If dsCurrencyType.HasChanges(DataRowState.Modified) Or dsCurrencyType.HasChanges(DataRowState.Added) Then
            'already in update mode
            If blnInAddNewMode = True Then
                Me.OleDbDataAdapter1.Update(dsCurrencyType.Tables("CurrencyMultiplier").Select(Nothing, Nothing, DataViewRowState.Added))
            Else
                Me.OleDbDataAdapter1.Update(dsCurrencyType.Tables("CurrencyMultiplier").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
            End If
        End If
    End Sub

    Private Sub grdCurrencyType_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdCurrencyType.BeforeRowsDeleted
        e.DisplayPromptMsg = False 'To avoid the system messge from being displayed
        If MessageBox.Show("Are you sure you want to delete the selected currency ?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
            Exit Sub
        End If

        ' A row with no CurrencyID was never saved, so no client or project can reference it and
        ' the usage check is skipped.
        ' lf_CanBeDeleted also returns False when its queries fail, so a failed check refuses the
        ' delete.
        For Each delRow As UltraGridRow In e.Rows
            If delRow.Cells("CurrencyID").Text.ToString.Trim <> "" Then
                If Not lf_CanBeDeleted(delRow.Cells("CurrencyID").Text.ToString.Trim) Then
                    MessageBox.Show("You cannot delete this currency type, because it has been used in some transaction...", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
                    ' A single currency that is still in use cancels the whole batch. For example,
                    ' selecting three rows where one is referenced in PROJECT deletes none of
                    ' them.
                    Exit Sub
                End If
            End If
        Next

        ' Log entries are written only after every row has passed the check, and only for rows
        ' that were saved; each entry joins the user ID, "Currency Manager", "Delete" and the
        ' country with "~" and Chr(246) separators.
        For Each delRow As UltraGridRow In e.Rows
            If delRow.Cells("CurrencyID").Text.ToString.Trim <> "" Then
                WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Currency Manager~" + Chr(246) + "~" + "Delete" + "~" + Chr(246) + "~" + delRow.Cells("Country").Text.ToString.Trim)
            End If
        Next
    End Sub

    Private Sub grdCurrencyType_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles grdCurrencyType.BeforeRowUpdate

        ' A blank Country cancels the commit, so the row stays in the grid with its edits pending.
        If Me.grdCurrencyType.ActiveRow.Cells("Country").Text.ToString.Trim = "" Then
            CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
            Exit Sub
        End If

        If Me.grdCurrencyType.ActiveRow.Cells("CurrencyID").Text.ToString.Trim = "" Then
            ' The new Guid is assigned here so the InsertCommand has a key and AfterCellActivate
            ' later treats the row as saved.
            e.Row.Cells("CurrencyID").Value = System.Guid.NewGuid
            e.Row.Cells("LastUpdated").Value = Now
            ' A null multiplier becomes 1, and so does any value of 0 or below: -3 becomes 1,
            ' while 1.25 is kept.
            If IsDBNull(e.Row.Cells("CurrentMultiplier").Value) Then
                e.Row.Cells("CurrentMultiplier").Value = 1
            End If
            If e.Row.Cells("CurrentMultiplier").Value <= 0 Then
                e.Row.Cells("CurrentMultiplier").Value = 1
            End If
            WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Currency Manager~" + Chr(246) + "~" + "New" + "~" + Chr(246) + "~" & e.Row.Cells("Country").Value & "")
        Else
            ' For an existing row only the timestamp is refreshed and the multiplier clamped the
            ' same way; the log entry says "Modify" instead of "New".
            e.Row.Cells("LastUpdated").Value = Now
            If IsDBNull(e.Row.Cells("CurrentMultiplier").Value) Then
                e.Row.Cells("CurrentMultiplier").Value = 1
            End If
            If e.Row.Cells("CurrentMultiplier").Value <= 0 Then
                e.Row.Cells("CurrentMultiplier").Value = 1
            End If
            WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Currency Manager~" + Chr(246) + "~" + "Modify" + "~" + Chr(246) + "~" & e.Row.Cells("Country").Value & "")
        End If

    End Sub

    Private Sub grdCurrencyType_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles grdCurrencyType.BeforeSelectChange
        If grdCurrencyType.ActiveRow Is Nothing Then
            Exit Sub
        End If
        ' While the active row has no CurrencyID, every selection change is cancelled, so other
        ' rows cannot be selected until the new row is saved or abandoned.
        If grdCurrencyType.ActiveRow.Cells("CurrencyID").Text.ToString.Trim = "" Then
            CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
        End If
    End Sub

    Private Sub grdCurrencyType_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles grdCurrencyType.Error
        ' Cancelling the event stops the grid from showing its own error dialog.
        CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
    End Sub

    Private Sub grdCurrencyType_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdCurrencyType.AfterCellUpdate
        ' Each fix-up below assigns a new value to the cell being handled, which raises this event
        ' again. The replacement passes the checks the second time, so nothing more changes: a
        ' blank symbol becomes "$", a blank decimal character becomes "." and a blank separator
        ' becomes ",".
        Select Case e.Cell.Column.Key
            Case "CurrentMultiplier"
                If IsDBNull(e.Cell.Value) Then
                    e.Cell.Value = 1
                ElseIf e.Cell.Value <= 0 Then
                    e.Cell.Value = 1
                End If
            Case "CurrencySymbol"
                If IsDBNull(e.Cell.Value) Then
                    e.Cell.Value = "$"
                ElseIf e.Cell.Value.Trim = "" Then
                    e.Cell.Value = "$"
                End If
            Case "DecimalChar"
                If IsDBNull(e.Cell.Value) Then
                    e.Cell.Value = "."
                ElseIf e.Cell.Value.Trim = "" Then
                    e.Cell.Value = "."
                End If
            Case "SeparatorChar"
                If IsDBNull(e.Cell.Value) Then
                    e.Cell.Value = ","
                ElseIf e.Cell.Value.Trim = "" Then
                    e.Cell.Value = ","
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Counts references to the currency in CLIENT and then in PROJECT; the first non-zero count
    ''' returns False without running the second query.
    ''' </summary>
    Private Function lf_CanBeDeleted(ByVal strCurID As String) As Boolean
        Dim strSQL As String
        Dim curRowData As Object
        Dim objCommand As New OleDbCommand
        Call gp_cnGlobal(True)
        Try
            objCommand.CommandType = CommandType.Text
            'Set command time out from registry value
            objCommand.CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            strSQL = "SELECT Count(*) FROM CLIENT WHERE CurrencyID=?"

            objCommand.CommandText = strSQL
            objCommand.Connection = cnGlobal
            ' New Guid throws for text that is not a Guid; the Catch then reports it, and the
            ' function returns its default False.
            objCommand.Parameters.Add("CurrencyID", OleDbType.Guid).Value = New Guid(strCurID)
            ' Appending "" turns a null scalar into an empty string, which Val reads as 0.
            curRowData = Val(objCommand.ExecuteScalar & "")

            If curRowData > 0 Then
                lf_CanBeDeleted = False
                Exit Function
            End If

            strSQL = "SELECT Count(*) FROM PROJECT WHERE CurrencyID=?"

            objCommand.CommandText = strSQL
            ' Clearing is needed because the parameters bind by position; without it the second
            ' query would carry two parameters for its one placeholder.
            objCommand.Parameters.Clear()
            objCommand.Parameters.Add("CurrencyID", OleDbType.Guid).Value = New Guid(strCurID)
            curRowData = Val(objCommand.ExecuteScalar & "")

            If curRowData > 0 Then
                lf_CanBeDeleted = False
                Exit Function
            End If

            lf_CanBeDeleted = True
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        End Try
    End Function

    Public Sub lp_AddNew()
        Dim tempRow As UltraWinGrid.UltraGridRow = Me.grdCurrencyType.ActiveRow
        ' Nothing is added unless a row is already active; the kAdd branch activates row 0 first
        ' when the grid has enough rows.
        If tempRow Is Nothing Then
            Exit Sub
        End If
        Me.grdCurrencyType.Selected.Rows.Clear()
        ' Discards any pending edits on the last row before a fresh row is appended after it.
        Me.grdCurrencyType.GetRow(UltraWinGrid.ChildRow.Last).CancelUpdate()
        Me.grdCurrencyType.PerformAction(UltraWinGrid.UltraGridAction.ExitEditMode)
        ' The appended row becomes the last one, so it is activated and edit mode starts in its
        ' Country cell, the one field BeforeRowUpdate requires.
        Me.grdCurrencyType.DisplayLayout.Bands(0).AddNew()
        Me.grdCurrencyType.ActiveRow = Me.grdCurrencyType.GetRow(UltraWinGrid.ChildRow.Last)
        Me.grdCurrencyType.ActiveCell = Me.grdCurrencyType.ActiveRow.Cells("Country")
        Me.grdCurrencyType.PerformAction(UltraWinGrid.UltraGridAction.EnterEditMode)
    End Sub

    Private Sub OleDbDataAdapter1_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles OleDbDataAdapter1.RowUpdated
        ' Runs once for each row the adapter sends, including inserts, updates and deletes, and
        ' stamps g_dtCurrency with the current time.
        g_dtCurrency = Now
    End Sub

    Private Sub grdCurrencyType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCurrencyType.KeyDown
        If e.KeyCode = Keys.Tab Then
            ' The first Tab after loading goes to the first row's Country cell instead of the next
            ' cell; every later Tab leaves edit mode, moves one cell on and re-enters edit mode.
            ' Keys other than Tab go to gp_GridNavigation.
            If fb_firstLoad = True Then
                e.Handled = True
                grdCurrencyType.PerformAction(UltraGridAction.ExitEditMode, False, False)
                grdCurrencyType.ActiveRow = grdCurrencyType.GetRow(ChildRow.First)
                grdCurrencyType.ActiveCell = grdCurrencyType.ActiveRow.Cells("Country")
                grdCurrencyType.PerformAction(UltraGridAction.EnterEditMode, False, False)
                fb_firstLoad = False
            Else
                e.Handled = True
                grdCurrencyType.PerformAction(UltraGridAction.ExitEditMode, False, False)
                grdCurrencyType.PerformAction(UltraGridAction.NextCell, False, False)
                grdCurrencyType.PerformAction(UltraGridAction.EnterEditMode, False, False)
            End If

        Else
            gp_GridNavigation(sender, e)
        End If
    End Sub
    Private Sub fp_SetCMSecurity()
        ' A user ID of SUPERVISOR (any case, trimmed) or disabled security grants every right.
        ' Otherwise gi_CurrencyMultiplierSec entries 0 to 4 govern read, update, delete, add and
        ' print, where zero denies, and a zero in gi_MainSec(36) also denies read.
        If gs_UserID.Trim.ToUpper = "SUPERVISOR" Or gb_SecurityOn = False Then
            'Security set
            tblMain.Tools("kDelete").SharedProps.Enabled = True
            fbAllowAddNew = True
            fbAllowUpdate = True
            fbAllowDelete = True
            fbAllowPrint = True
        Else
            'If permission is Access denied , show the message and refuse to process further.
            If gi_CurrencyMultiplierSec(0) = 0 Or gi_MainSec(36) = 0 Then
                MessageBox.Show("You do not have permission to Currency Manager.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fbAllowRead = False
                ' Caught in fp_LoadForm, which closes the form before any data is loaded.
                Throw New CustomException
            End If

            fbAllowRead = True

            If gi_CurrencyMultiplierSec(1) = 0 Then
                grdCurrencyType.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
                fbAllowUpdate = False
            Else
                grdCurrencyType.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
                fbAllowUpdate = True
            End If
            If gi_CurrencyMultiplierSec(2) = 0 Then
                grdCurrencyType.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
                fbAllowDelete = False
                tblMain.Tools("kDelete").SharedProps.Enabled = False
            Else
                grdCurrencyType.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
                fbAllowDelete = True
                tblMain.Tools("kDelete").SharedProps.Enabled = True
            End If
            If gi_CurrencyMultiplierSec(3) = 0 Then
                grdCurrencyType.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                fbAllowAddNew = False
                tblMain.Tools("kAdd").SharedProps.Enabled = False
            Else
                grdCurrencyType.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
                fbAllowAddNew = True
                tblMain.Tools("kAdd").SharedProps.Enabled = True
            End If
            If gi_CurrencyMultiplierSec(4) = 0 Then
                fbAllowPrint = False
                tblMain.Tools("kPrint").SharedProps.Enabled = False
            Else
                fbAllowPrint = True
                tblMain.Tools("kPrint").SharedProps.Enabled = True
            End If
        End If
    End Sub

    Private Sub grdCurrencyType_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurrencyType.AfterRowActivate
        Dim iData As Short
        Try
            ' The ladder below reduces to two outcomes. For the row returned by GetRow(1),
            ' AllowUpdate follows fbAllowAddNew; for any other row it follows fbAllowUpdate. For
            ' example, a user denied updates but allowed to add can edit only the GetRow(1) row.
            ' Exceptions are swallowed, which leaves the previous setting in place.
            If fbAllowAddNew And grdCurrencyType.ActiveRow Is grdCurrencyType.GetRow(1) Then 'add row
                iData = CShort(Infragistics.Win.DefaultableBoolean.[True])
                GoTo 1
            ElseIf fbAllowAddNew = False And grdCurrencyType.ActiveRow Is grdCurrencyType.GetRow(1) Then
                iData = CShort(Infragistics.Win.DefaultableBoolean.[False])
                GoTo 1
            ElseIf fbAllowUpdate And fbAllowAddNew Then
                iData = CShort(Infragistics.Win.DefaultableBoolean.[True])
                GoTo 1
            ElseIf Not fbAllowUpdate And Not fbAllowAddNew Then
                iData = CShort(Infragistics.Win.DefaultableBoolean.[False])
                GoTo 1
            ElseIf fbAllowUpdate And Not fbAllowAddNew Then
                iData = CShort(Infragistics.Win.DefaultableBoolean.[True])
                GoTo 1
            ElseIf Not fbAllowUpdate And fbAllowAddNew Then
                iData = CShort(Infragistics.Win.DefaultableBoolean.[False])
                GoTo 1
            End If
1:
            grdCurrencyType.DisplayLayout.Override.AllowUpdate = CType(iData, Infragistics.Win.DefaultableBoolean)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lblWebLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWebLink.Click
        Dim strWebLink As String
        Try
            ' The link comes from the CurrencyWebLink setting with a built-in default;
            ' Process.Start hands it to the system's default handler, and any failure is ignored.
            strWebLink = gf_GetRegSetting("BQ90", Me.Name, "CurrencyWebLink", "http://finance.yahoo.com/currency")
            Dim siteweblink As New ProcessStartInfo(strWebLink)
            Process.Start(strWebLink)
        Catch ex As Exception

        End Try
    End Sub
End Class
