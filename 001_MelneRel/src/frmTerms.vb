' Shows the terms table in an editable grid and lets the user add, edit, delete, search and print
' terms, saving each row change to the database as soon as the grid commits it. The constructor
' calls fp_InitializeForm, which builds the data adapter and its four commands on the shared
' connection, fills the dataset, binds the grid and applies the user's permissions.
' BeforeRowUpdate validates a row and fills in defaults, and AfterRowUpdate then sends it through
' the adapter as either an insert or an update. The choice depends on fb_AddNewMode, which
' AfterCellActivate sets beforehand. Deletes are confirmed in BeforeRowsDeleted and sent in
' AfterRowsDeleted, toolbar and popup clicks go through TB_ToolClick, and the window position and
' toolbar state are read from the registry on Load and written back on FormClosed.
Option Strict Off
Option Explicit On
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars

Public Class frmTerms
    ''' <summary>
    ''' Declared WithEvents so daTerms_RowUpdated is raised for each row the adapter sends; it is
    ''' created in fp_InitializeForm rather than by the designer.
    ''' </summary>
    Friend WithEvents daTerms As System.Data.OleDb.OleDbDataAdapter
    Dim cmdSelectTerms As System.Data.OleDb.OleDbCommand
    Dim cmdInsertTerms As System.Data.OleDb.OleDbCommand
    Dim cmdUpdateTerms As System.Data.OleDb.OleDbCommand
    Dim cmdDeleteTerms As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' The grid is bound to this dataset's TermsTable, so grid edits change these rows and
    ''' daTerms.Update sends their pending states to the database.
    ''' </summary>
    Dim dsTerms As New DataSet ' This dataset belongs to Dataadapter 'daTerms

    ''' <summary>
    ''' True when the active row has no TermID yet, meaning it has not been saved; AfterCellActivate
    ''' keeps it current. BeforeRowUpdate uses it to choose the duplicate-name rule and
    ''' AfterRowUpdate uses it to choose between Added and Modified rows.
    ''' </summary>
    Dim fb_AddNewMode As Boolean = True
    ''' <summary>
    ''' Set by AfterCellActivate when the Grace Days cell is the active one; while True,
    ''' BeforeRowUpdate skips the duplicate-name check for an existing row.
    ''' </summary>
    Dim fb_FocusInGraceDays As Boolean = False
    ''' <summary>
    ''' These permission flags are set by fp_AssignTermsSecurity from gi_TermsSec.
    ''' </summary>
    Dim fbAllowUpdate As Boolean = True
    Dim fbAllowDelete As Boolean = True
    Dim fbAllowAddNew As Boolean = True
    ''' <summary>
    ''' Shared, so a denial recorded by one instance stays in effect for DefInstance until
    ''' fp_AssignTermsSecurity sets it again.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True ' We will assume here that you want to let anyone open this window.

    Dim fbAllowPrint As Boolean = True

    ''' <summary>
    ''' Cached single instance handed out by DefInstance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmTerms
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' InitializeComponent must run first because fp_InitializeForm binds gridTerms and its
    ''' security step reads and changes the TB and PopUpTerms tools.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        fp_InitializeForm()
    End Sub

    ''' <summary>
    ''' Returns the one shared form, creating a new one when none exists or the old one was
    ''' disposed, and otherwise bringing the existing one to the front. Creating the form runs the
    ''' security check, so callers must be ready for Nothing.
    ''' </summary>
    Public Shared Property DefInstance() As frmTerms
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmTerms()
                m_InitializingDefInstance = False
            Else
                m_vb6FormDefInstance.BringToFront()
            End If
            ' When the security check denied read access, the cache is cleared and Nothing is
            ' returned, so the next call builds and checks a fresh form again.
            If fbAllowRead = False Then
                m_vb6FormDefInstance = Nothing
                Return m_vb6FormDefInstance
            Else
                Return m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmTerms)
            ' Lets callers replace the cached instance or clear it with Nothing.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Registry values come back as strings, so they are converted here; with nothing stored, the
    ''' window opens at 0,0 and the auto-fit button is checked.
    ''' </summary>
    Private Sub frmTerms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"))
        Me.Left = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"))

        ' Only the stored value "1" moves the first toolbar to the bottom; any other value leaves
        ' the designer position.
        If (GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1") Then
            Me.TB.Toolbars.Item(0).DockedPosition = DockedPosition.Bottom
        End If

        CType(Me.TB.Tools.Item("kAutoFit"), StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "1"))

        Me.Tag = "Terms"
    End Sub

    ''' <summary>
    ''' Builds the adapter and its commands by hand, loads all terms and applies security. It runs
    ''' once, from the constructor.
    ''' </summary>
    Private Sub fp_InitializeForm()
        ' Called with True before any command is built, because every command below takes
        ' mdlGDatabase.cnGlobal as its connection.
        mdlGDatabase.gp_cnGlobal(True)
        Me.daTerms = New System.Data.OleDb.OleDbDataAdapter
        Me.cmdSelectTerms = New System.Data.OleDb.OleDbCommand
        Me.cmdInsertTerms = New System.Data.OleDb.OleDbCommand
        Me.cmdUpdateTerms = New System.Data.OleDb.OleDbCommand
        Me.cmdDeleteTerms = New System.Data.OleDb.OleDbCommand
        '
        'daTerms
        '
        Me.daTerms.SelectCommand = Me.cmdSelectTerms
        Me.daTerms.InsertCommand = Me.cmdInsertTerms

        Me.daTerms.UpdateCommand = Me.cmdUpdateTerms
        Me.daTerms.DeleteCommand = Me.cmdDeleteTerms
        ' Maps the adapter's default source table to TermsTable and names three of the columns;
        ' LastUpdated has no entry here.
        Me.daTerms.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TermsTable", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GraceDays", "GraceDays"), New System.Data.Common.DataColumnMapping("Name", "Name"), New System.Data.Common.DataColumnMapping("TermID", "TermID")})})
        '
        'cmdSelectTerms
        '
        Me.cmdSelectTerms.CommandText = "SELECT GraceDays, LastUpdated, Name, TermID FROM TermsTable"
        Me.cmdSelectTerms.Connection = mdlGDatabase.cnGlobal
        '
        'cmdInsertTerms
        '
        Me.cmdInsertTerms.CommandText = "INSERT INTO TermsTable(GraceDays, LastUpdated, Name, TermID) VALUES (?, ?, ?, ?)"
        Me.cmdInsertTerms.Connection = mdlGDatabase.cnGlobal
        ' SourceColumn ties each parameter to a DataRow column, so Update fills it from that row's
        ' current value; Name is sized 35 to match the grid's MaxLength.
        Me.cmdInsertTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("GraceDays", System.Data.OleDb.OleDbType.SmallInt, 0, "GraceDays"))
        Me.cmdInsertTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"))
        Me.cmdInsertTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 35, "Name"))
        Me.cmdInsertTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"))
        '
        'cmdUpdateTerms
        '
        Me.cmdUpdateTerms.CommandText = "UPDATE TermsTable SET GraceDays = ?, LastUpdated = ?, Name = ?, TermID = ? WHERE " & _
            "(Name = ?) AND (GraceDays = ? OR ? IS NULL AND GraceDays IS NULL) AND (LastUpdat" & _
            "ed = ? OR ? IS NULL AND LastUpdated IS NULL) AND (TermID = ? OR ? IS NULL AND Te" & _
            "rmID IS NULL)"
        Me.cmdUpdateTerms.Connection = mdlGDatabase.cnGlobal
        ' The first four parameters supply the new SET values from the row's current version.
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("GraceDays", System.Data.OleDb.OleDbType.SmallInt, 0, "GraceDays"))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 35, "Name"))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"))
        ' The seven original-version parameters follow the WHERE order: Name once, then GraceDays,
        ' LastUpdated and TermID twice each. This gives 11 parameters for the 11 placeholders.
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Name", System.Data.OleDb.OleDbType.VarWChar, 35, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_GraceDays", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GraceDays", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_GraceDays1", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GraceDays", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdated", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_LastUpdated1", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdated", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_TermID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermID", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdUpdateTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_TermID1", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermID", System.Data.DataRowVersion.Original, Nothing))
        '
        'cmdDeleteTerms
        '
        Me.cmdDeleteTerms.CommandText = "DELETE FROM TermsTable WHERE (Name = ?) AND (GraceDays = ? OR ? IS NULL AND Grace" & _
            "Days IS NULL) AND (LastUpdated = ? OR ? IS NULL AND LastUpdated IS NULL) AND (Te" & _
            "rmID = ? OR ? IS NULL AND TermID IS NULL)"
        Me.cmdDeleteTerms.Connection = mdlGDatabase.cnGlobal
        Me.cmdDeleteTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Name", System.Data.OleDb.OleDbType.VarWChar, 35, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdDeleteTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_GraceDays", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GraceDays", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdDeleteTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_GraceDays1", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GraceDays", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdDeleteTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdated", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdDeleteTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_LastUpdated1", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdated", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdDeleteTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_TermID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermID", System.Data.DataRowVersion.Original, Nothing))
        Me.cmdDeleteTerms.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_TermID1", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermID", System.Data.DataRowVersion.Original, Nothing))

        ' Fill runs the select and creates TermsTable in dsTerms; the adapter opens and closes the
        ' connection itself if it is not already open.
        Me.daTerms.Fill(Me.dsTerms, "TermsTable")
        ' Binding the grid raises gridTerms_InitializeLayout, which sets up columns and add-row
        ' style before security adjusts them.
        Me.gridTerms.DataSource = Me.dsTerms.Tables("TermsTable")
        ' Security is skipped when it is off globally or when the trimmed, upper-cased user ID is
        ' SUPERVISOR, so " supervisor " also gets full access.
        If gb_SecurityOn = True And Not (gs_UserID.Trim.ToUpper = "SUPERVISOR") Then
            Try
                fp_AssignTermsSecurity()
            Catch ex As CustomException
                Me.Close()
                Exit Sub
            End Try
        End If

        ' fp_AssignTermsSecurity reports a denial only through fbAllowRead, and this check acts on
        ' it.
        If fbAllowRead = False Then Me.Close()
    End Sub

    ''' <summary>
    ''' Starts a new row in the grid and puts the cursor in its Name cell. Security disables the
    ''' kAddNew tool for users without add rights.
    ''' </summary>
    Public Sub fp_AddNewTerm()
        Try
            ' Pending edits on the last row, if any, are discarded first. Any exception in these
            ' steps is swallowed, and the add is silently abandoned.
            If gridTerms.Rows.Count > 0 Then gridTerms.GetRow(UltraWinGrid.ChildRow.Last).CancelUpdate()
            gridTerms.PerformAction(UltraWinGrid.UltraGridAction.ExitEditMode)
            ' Updates are turned on so the new row can be typed into; AfterRowUpdate later puts
            ' AllowUpdate back to what gi_TermsSec(1) grants.
            gridTerms.DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
            gridTerms.DisplayLayout.Bands(0).AddNew()
            ' AddNew places the row last in the band, so the last child row is the one just added.
            gridTerms.ActiveRow = Me.gridTerms.GetRow(UltraWinGrid.ChildRow.Last)
            gridTerms.ActiveCell = Me.gridTerms.ActiveRow.Cells("Name")
            gridTerms.PerformAction(UltraWinGrid.UltraGridAction.EnterEditMode)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected rows after the grid's confirmation prompt, or explains why nothing can
    ''' be deleted.
    ''' </summary>
    Private Sub fp_DeleteTerm()
        Try 'Errorhandler
            If Me.gridTerms.Rows.Count > 0 And Me.gridTerms.Selected.Rows.Count > 0 Then
                ' Only the active row's name and grace days are written to the event log, even
                ' when several rows are selected; Chr(246) separates the log fields.
                WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Terms~" + Chr(246) + "~Delete~" + Chr(246) + "~" + Me.gridTerms.ActiveRow.Cells("Name").Text.Trim + ": " + Me.gridTerms.ActiveRow.Cells("GraceDays").Text.Trim)
                ' DeleteRows raises BeforeRowsDeleted for confirmation and AfterRowsDeleted to
                ' save; the search box is cleared whether or not the user confirms.
                Me.gridTerms.PerformAction(UltraWinGrid.UltraGridAction.DeleteRows, True, True)
                CType(TB.Tools.Item("kSearch"), TextBoxTool).Text = String.Empty
            ElseIf Me.dsTerms.Tables("TermsTable").Rows.Count = 0 Then
                MessageBox.Show("There is no record to delete.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                MessageBox.Show("Please select atleast one record to delete.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub frmTerms_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Lets pending messages finish before the window and toolbar state is read for saving.
        System.Windows.Forms.Application.DoEvents()

        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
        ' DockedPosition is saved as the enum itself; Load only treats the stored "1" as bottom.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TB.Toolbars.Item(0).DockedPosition)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(Me.TB.Tools.Item("kAutoFit"), StateButtonTool).Checked)
    End Sub

    ''' <summary>
    ''' Switches the grid between resizing all columns to fill its width and leaving widths alone,
    ''' according to the kAutoFit button's checked state.
    ''' </summary>
    Private Sub fp_AutoFitColumns()
        Dim bTempAutoFit As Boolean
        bTempAutoFit = CType(TB.Tools.Item("kAutoFit"), StateButtonTool).Checked
        If bTempAutoFit = True Then
            gridTerms.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            gridTerms.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Looks up the text in the kSearch box by term name. It does nothing when the box is empty or
    ''' no row is active.
    ''' </summary>
    Private Sub fp_SearchTerm()
        Dim oRow As UltraWinGrid.UltraGridRow

        If CType(Me.TB.Tools("kSearch"), TextBoxTool).Text = "" Then Exit Sub

        Try 'Errorhandler
            If Me.gridTerms.ActiveRow Is Nothing = False Then
                ' The current row is kept so it can be restored if the search fails.
                oRow = Me.gridTerms.ActiveRow
                oRow.Selected = True

                If Me.fp_FindRow() = False Then
                    MessageBox.Show("Term seems not to be in the list", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' On a miss, the previous row is made active and selected again, and its name
                    ' is put back in the search box in place of the failed text.
                    Me.gridTerms.ActiveRow = oRow
                    Me.gridTerms.ActiveRow.Selected = True
                    If Not oRow Is Nothing Then
                        gridTerms.ActiveRow = oRow
                        CType(Me.TB.Tools("kSearch"), TextBoxTool).Text = oRow.Cells("Name").Text + ""
                    End If
                    Me.gridTerms.ActiveRow.Selected = True
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns gp_FindRow's result for the Name column; with an empty grid nothing is assigned, so
    ''' the function returns False, the Boolean default.
    ''' </summary>
    Private Function fp_FindRow() As Boolean
        Try
            'call function gp_FindRows
            'parameters: (datagrid to search , TextBox with the value to find,field/column to search)
            If Me.gridTerms.Rows.Count >= 1 Then
                Return gp_FindRow(Me.gridTerms, CType(Me.TB.Tools("kSearch"), TextBoxTool), "Name", "Name", "", "", "")
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets up columns each time the grid's layout initialises: multi-column sort on header click,
    ''' hidden key and timestamp columns, and widths, captions and lengths for the two visible
    ''' columns.
    ''' </summary>
    Private Sub gridTerms_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridTerms.InitializeLayout
        Dim i As Integer
        Dim layout As UltraWinGrid.UltraGridLayout = gridTerms.DisplayLayout
        layout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        ' A value of 0 in gi_TermsSec(3), the add permission, hides the add row; otherwise a fixed
        ' add row is shown at the top. fp_AssignTermsSecurity may later set AllowAddNew again on
        ' the band.
        If gi_TermsSec(3) = 0 Then
            layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Else
            layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
        End If
        e.Layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill

        With layout.Bands(0)
            .Columns.Item("TermID").Hidden = True

            .Columns.Item("LastUpdated").Hidden = True

            'Term Name column
            .Columns.Item("Name").Width = 330
            .Columns.Item("Name").Header.Caption = "     Term Name"
            .Columns.Item("Name").Header.VisiblePosition = 0
            ' 35 matches the size of the Name parameter in the insert and update commands.
            .Columns.Item("Name").MaxLength = 35

            'GraceDays column
            .Columns.Item("GraceDays").Width = 330
            .Columns.Item("GraceDays").Header.Caption = "Grace Days"
            .Columns.Item("GraceDays").Header.VisiblePosition = 1
            ' Three characters allows up to 999; a typed negative value such as -5 is turned into
            ' 5 by BeforeRowUpdate.
            .Columns.Item("GraceDays").MaxLength = 3


            ' Every column is made editable, the hidden ones included; whether edits are accepted
            ' is still governed by the band's AllowUpdate.
            For i = 0 To .Columns.Count - 1
                .Columns(i).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            Next i
            .Override.SelectTypeRow = UltraWinGrid.SelectType.Extended
        End With
        mdlGProc.gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' Saved grid preferences for this form are applied after the column setup above.
        GetRegistrySettings.gp_GetPreferences(Me.Name, gridTerms, CShort(gridTerms.DisplayLayout.Bands(0).Columns.Count), False, False)
    End Sub

    ''' <summary>
    ''' Saves the row the grid has just committed. Insert or update is chosen by fb_AddNewMode, and
    ''' a new or modified entry is written to the event log.
    ''' </summary>
    Private Sub gridTerms_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridTerms.AfterRowUpdate
        Try
            ' Restores the update permission, because fp_AddNewTerm turns AllowUpdate on
            ' regardless of rights.
            If gi_TermsSec(1) = 1 Then
                Me.gridTerms.DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                fbAllowUpdate = True
            Else
                Me.gridTerms.DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                fbAllowUpdate = False
            End If
            If dsTerms.HasChanges(DataRowState.Modified) Or dsTerms.HasChanges(DataRowState.Added) Then

                If fb_AddNewMode = True Then
                    ' Only rows in the Added state are sent in add mode and only ModifiedCurrent
                    ' rows otherwise, so a pending change of the other kind waits for a later
                    ' save.
                    daTerms.Update(Me.dsTerms.Tables("TermsTable").Select(Nothing, Nothing, DataViewRowState.Added))
                    WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Terms~" + Chr(246) + "~New~" + Chr(246) + "~" + Me.gridTerms.ActiveRow.Cells("Name").Text.Trim + ": " + Me.gridTerms.ActiveRow.Cells("GraceDays").Text.Trim)
                Else
                    daTerms.Update(Me.dsTerms.Tables("TermsTable").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
                    WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Terms~" + Chr(246) + "~Modify~" + Chr(246) + "~" + Me.gridTerms.ActiveRow.Cells("Name").Text.Trim + ": " + Me.gridTerms.ActiveRow.Cells("GraceDays").Text.Trim)
                End If
            End If

        Catch ex As Exception
            ' A database error whose message contains "duplicate key" after its first character
            ' gets a friendly message; any other error goes to the general handler.
            If ex.Message.IndexOf("duplicate key") > 0 Then
                MsgBox("Duplicate Term Name is not allowed", MsgBoxStyle.Information, "BillQuick")
            Else
                gp_ExceptionHandler(ex, False, True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sends the rows marked Deleted by the grid's delete to the database, using the original-value
    ''' match in cmdDeleteTerms.
    ''' </summary>
    Private Sub gridTerms_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTerms.AfterRowsDeleted
        Try
            If dsTerms.HasChanges(DataRowState.Deleted) Then
                daTerms.Update(Me.dsTerms.Tables("TermsTable").Select(Nothing, Nothing, DataViewRowState.Deleted))
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' A blank TermID means the row has never been saved, because TermID is assigned only in
    ''' BeforeRowUpdate or loaded from the table.
    ''' </summary>
    Private Sub gridTerms_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTerms.AfterCellActivate
        If Trim(Me.gridTerms.ActiveRow.Cells("TermID").Text.ToString.Trim) = "" Then
            fb_AddNewMode = True
        Else
            fb_AddNewMode = False
        End If

        If Me.gridTerms.ActiveRow.Cells("GraceDays").Activated = True Then
            fb_FocusInGraceDays = True
        Else
            fb_FocusInGraceDays = False
        End If

    End Sub

    ''' <summary>
    ''' Validates and completes a row before the grid commits it. It requires a name, defaults
    ''' GraceDays to 1, makes negative values positive, assigns a new Guid, stamps LastUpdated in
    ''' UTC and rejects duplicate names. Setting e.Cancel keeps the row in edit, so AfterRowUpdate
    ''' does not run.
    ''' </summary>
    Private Sub gridTerms_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridTerms.BeforeRowUpdate
        Dim drFindRows() As System.Data.DataRow
        Try
            If e.Row.Cells("Name").Text = "" Then
                MessageBox.Show("Term Name is a required field", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
                Exit Sub
            End If

            ' An empty or null grace-days value becomes 1 before the sign check below, so that
            ' check always has a number.
            If IsDBNull(e.Row.Cells("GraceDays").Value) Or e.Row.Cells("GraceDays").Text.Trim = "" Then
                e.Row.Cells("GraceDays").Value = 1
            End If

            ' New rows get their key here; AfterCellActivate treats the row as existing from then
            ' on.
            If IsDBNull(e.Row.Cells("TermID").Value) Then
                e.Row.Cells("TermID").Value = System.Guid.NewGuid
            End If

            ' Negative values are made positive, for example -7 becomes 7.
            If e.Row.Cells("GraceDays").Value < 0 Then
                e.Row.Cells("GraceDays").Value = System.Math.Abs(e.Row.Cells("GraceDays").Value)
            End If

            ' LastUpdated is always set to the current time converted to UTC, so every save
            ' changes it and the next update's original-value match uses this stamp.
            e.Row.Cells("LastUpdated").Value = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now())

            ' Single quotes in the name are doubled for the DataTable filter, so O'Neil becomes
            ' Name = 'O''Neil'.
            drFindRows = Me.dsTerms.Tables("TermsTable").Select("Name = '" & Replace(e.Row.Cells("Name").Value & "", "'", "''") & "'")

            ' For a new row any match is a duplicate: the name is blanked and the save is
            ' cancelled.
            If fb_AddNewMode = True Then
                If drFindRows.Length > 0 Then
                    MessageBox.Show(" You entered a duplicate Term Name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.gridTerms.ActiveRow.Cells("Name").Value = ""
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                If drFindRows.Length > 0 Then
                    ' A name match is ignored while focus is in Grace Days, or when the only match
                    ' is this row's own name. Otherwise it cancels the save and blanks the name.
                    If fb_FocusInGraceDays = True Or (drFindRows.Length = 1 AndAlso drFindRows(0) Is CType(e.Row.ListObject, DataRowView).Row) Then
                        Exit Sub
                    Else
                        MessageBox.Show(" You entered a duplicate Term Name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.gridTerms.ActiveRow.Cells("Name").Value = ""
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Records in the shared g_dtTerms when the adapter last sent a row from this form; it fires
    ''' for each row in an Update call.
    ''' </summary>
    Private Sub daTerms_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles daTerms.RowUpdated
        g_dtTerms = Now
    End Sub

    ''' <summary>
    ''' Blocks any selection change while the active row has a blank name, keeping the user on the
    ''' row until a name is entered.
    ''' </summary>
    Private Sub gridTerms_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles gridTerms.BeforeSelectChange
        If Not Me.gridTerms.ActiveRow Is Nothing Then
            If Me.gridTerms.ActiveRow.Cells("Name").Text.ToString.Trim = "" Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the active row's name into the search box, so a later search starts from it; blank
    ''' names are skipped.
    ''' </summary>
    Private Sub gridTerms_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTerms.AfterRowActivate
        If Me.gridTerms.ActiveRow.Cells("Name").Text.Trim = "" Then Exit Sub
        CType(Me.TB.Tools("kSearch"), TextBoxTool).Text = Me.gridTerms.ActiveRow.Cells("Name").Text + ""
    End Sub

    ''' <summary>
    ''' Replaces the grid's own delete prompt with this one, which defaults to No (Button2); any
    ''' answer other than Yes cancels the delete.
    ''' </summary>
    Private Sub gridTerms_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridTerms.BeforeRowsDeleted
        e.DisplayPromptMsg = False
        If MessageBox.Show("Are you sure you want to delete the selected Term(s)?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Shared handler for the toolbar and the popup menu, dispatching on the tool key; keys not
    ''' listed are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick, PopUpTerms.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                Try
                    gp_ShowHelp(258, Me)
                Catch eh As Exception
                    gp_ExceptionHandler(eh, False, True)
                End Try
            Case "kDelete"
                Me.fp_DeleteTerm()
            Case "kClose"
                Me.Close()
            ' Both the search box and the Go tool start a search on the current search text.
            Case "kSearch", "kGo"
                Me.fp_SearchTerm()
            Case "kAutofit"
                Me.fp_AutoFitColumns()
            Case "kAddNew"
                fp_AddNewTerm()

            Case "kPrint"
                fp_PrintTermsReport()

        End Select
    End Sub

    ''' <summary>
    ''' Lets the user pick a report in frmSelectReport, which returns its choice through
    ''' gs_SelectedRptPath, then prints it. An empty path means the user cancelled.
    ''' </summary>
    Private Sub fp_PrintTermsReport()
        Dim lsReportPath As String
        Dim lsBuf() As String
        Dim sParamStr() As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            With New frmSelectReport
                .fs_CallingForm = "FRMTERMS"
                .ShowDialog()
            End With

            If gs_SelectedRptPath <> "" Then
                lsReportPath = gs_SelectedRptPath
            Else
                ' Leaving here still runs the Finally block, so the wait cursor is always reset.
                Exit Sub
            End If

            ' The buffer and parameter arrays are passed as one-element arrays.
            ReDim lsBuf(0)
            ReDim sParamStr(0)

            Call gp_PrintReport("PV", lsReportPath, "", 0, lsBuf, sParamStr, "", False, "", False)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Applies gi_TermsSec, where a value of 1 grants a right: index 0 read, 1 update, 2 delete, 3
    ''' add new, 4 print. Each right enables or disables the matching grid override and the toolbar
    ''' and popup tools together. A read denial only sets fbAllowRead; the caller then closes the
    ''' form.
    ''' </summary>
    Private Sub fp_AssignTermsSecurity()
        Try
            If gi_TermsSec(0) <> 1 Then
                MessageBox.Show("You don't have proper permission to access this form.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fbAllowRead = False
            Else
                ' All flags are first reset to True, and the checks below turn them off one by
                ' one.
                fbAllowRead = True
                fbAllowUpdate = True
                fbAllowDelete = True
                fbAllowAddNew = True
                fbAllowPrint = True

                If gi_TermsSec(1) = 1 Then
                    Me.gridTerms.DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                    fbAllowUpdate = True
                Else
                    Me.gridTerms.DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                    fbAllowUpdate = False
                End If

                If gi_TermsSec(2) = 1 Then
                    Me.gridTerms.DisplayLayout.Bands(0).Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
                    TB.Tools("kDelete").SharedProps.Enabled = True
                    PopUpTerms.Tools("kDelete").SharedProps.Enabled = True
                    fbAllowDelete = True
                Else
                    Me.gridTerms.DisplayLayout.Bands(0).Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
                    TB.Tools("kDelete").SharedProps.Enabled = False
                    PopUpTerms.Tools("kDelete").SharedProps.Enabled = False
                    fbAllowDelete = False
                End If

                If gi_TermsSec(3) = 1 Then
                    TB.Tools("kAddNew").SharedProps.Enabled = True
                    PopUpTerms.Tools("kAddNew").SharedProps.Enabled = True
                    Me.gridTerms.DisplayLayout.Bands(0).Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
                    fbAllowAddNew = True
                Else
                    TB.Tools("kAddNew").SharedProps.Enabled = False
                    PopUpTerms.Tools("kAddNew").SharedProps.Enabled = False
                    fbAllowAddNew = False
                    Me.gridTerms.DisplayLayout.Bands(0).Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                End If

                If gi_TermsSec(4) = 1 Then
                    TB.Tools("kPrint").SharedProps.Enabled = True
                    PopUpTerms.Tools("kPrint").SharedProps.Enabled = True
                    fbAllowPrint = True
                Else
                    TB.Tools("kPrint").SharedProps.Enabled = False
                    PopUpTerms.Tools("kPrint").SharedProps.Enabled = False
                    fbAllowPrint = False
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling suppresses the grid's built-in error dialog; save errors are reported by the
    ''' handlers in AfterRowUpdate and AfterRowsDeleted.
    ''' </summary>
    Private Sub gridTerms_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridTerms.Error
        e.Cancel = True
    End Sub

    Private Sub gridTerms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridTerms.KeyDown
        ' Keyboard navigation is delegated to the shared grid routine.
        mdlGProc.gp_GridNavigation(sender, e)
    End Sub

    Private Sub gridTerms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridTerms.KeyPress
        'Default the FieldSeparator we want to block from the UserInput
        If gridTerms.ActiveCell Is Nothing Then Exit Sub
        If gridTerms.ActiveCell.Column.Key.ToUpper = "NAME" Then
            ' Character code 39 is the single quote; typing it in the Name column is discarded.
            If (Asc(e.KeyChar) = 39) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
