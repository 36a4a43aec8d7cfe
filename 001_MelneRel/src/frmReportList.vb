' Lets the user maintain the ReportList table through an editable grid, and keeps the window's
' layout and column-fit settings between sessions. On load the form binds the data adapter's
' commands to the shared connection, fills the dataset and binds the grid. It then restores the
' size, position and toolbar states stored under the form's name, and closing writes them back.
' Grid events handle saving: each committed row is written through the adapter, and deletions are
' confirmed, logged and then sent as deleted rows only. New rows get a fresh GUID key, and the
' file cell's button opens a picker that rejects files already listed.
#Region " -- BQ.Net > clsReportList class -- "

Public Class frmReportList

#Region " Member Variables "

    ''' <summary>
    ''' Holds the single "ReportList" table filled by initConn; the grid is bound directly to it, so
    ''' grid edits change these rows and their RowState, which the update handlers rely on.
    ''' </summary>
    Private dsReportList As New DataSet

#End Region

#Region " Form Events "

    Private Sub frmReportList_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim iLeft As Integer
        Dim iTop As Integer
        Try
            ' Must run first: setting the grid's data source raises InitializeLayout, which hides
            ' and captions the columns.
            Call initConn()

            ' Saved values are strings such as "0", "1", "True" or "False" and convert implicitly
            ' to Boolean; on first run best fit starts off and autofit starts on.
            CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BF", "0")
            CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "1")

            ' Computes a default left and top for the current size; these are used only as
            ' fallbacks when no position was saved.
            Call gp_GetDefaultXY(Me.Width, Me.Height, iLeft, iTop)

            ' A saved state of "2" means the form was last closed maximized; anything else
            ' restores the stored bounds, defaulting to 680 by 430 at the computed position.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", CStr(iLeft)), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", CStr(iTop)), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "680"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "430"))
                ' Lets pending window messages run so the new bounds take effect before usage
                ' tracking starts.
                System.Windows.Forms.Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            ' Tracking runs only when the global instrumentation object exists; FormClosed ends it
            ' under the same form name.
            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If

        Catch ex As Exception
            ' Load failures go to the shared handler instead of escaping the event.
            Call gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub frmReportList_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Each registry write is still attempted if an earlier one fails.
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        ' A minimized form is restored first so the bounds saved below are those of a normal
        ' window.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        ' A normal window saves its bounds with state "0"; a maximized one saves only state "2"
        ' and leaves the earlier bounds as they were.
        If Me.WindowState <> FormWindowState.Maximized Then
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", CStr(Me.Top))
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", CStr(Me.Height))
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", CStr(Me.Width))
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", CStr(Me.Left))
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        ' Saved as "True" or "False", which load converts back to Boolean.
        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CStr(CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked))
        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "BF", CStr(CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked))

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)

        End If

    End Sub

#End Region

#Region " Private functions "

    ''' <summary>
    ''' Points all four adapter commands at the shared connection before filling, so Fill and every
    ''' later Update use that connection.
    ''' </summary>
    Private Sub initConn()

        Me.OleDbDeleteCommand1.Connection = cnGlobal
        Me.OleDbInsertCommand1.Connection = cnGlobal
        Me.OleDbSelectCommand1.Connection = cnGlobal
        Me.OleDbUpdateCommand1.Connection = cnGlobal


        Me.daReportList.Fill(Me.dsReportList, "ReportList")
        Me.gridReportList.DataSource = Me.dsReportList.Tables("ReportList")
    End Sub

#Region " gridReportList Events "

    Private Sub gridReportList_AfterRowInsert(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridReportList.AfterRowInsert
        ' ReportID starts filled on every new row; BeforeRowsDeleted treats an empty ReportID as a
        ' row that was never saved.
        e.Row.Cells("ReportID").Value = System.Guid.NewGuid
    End Sub

    Private Sub gridReportList_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridReportList.AfterRowsDeleted
        On Error GoTo ErrHandler

        ' Select with DataViewRowState.Deleted returns only the removed rows, so pending inserts
        ' or edits in other rows are not sent here.
        If Me.dsReportList.HasChanges(DataRowState.Deleted) Then
            Me.daReportList.Update(Me.dsReportList.Tables("ReportList").Select(Nothing, Nothing, DataViewRowState.Deleted))
        End If

        Exit Sub

ErrHandler:
        Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "gridReportList_AfterRowsDeleted", False, False)
    End Sub

    Private Sub gridReportList_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridReportList.AfterRowUpdate
        Try
            ' Sends every pending insert, update and delete in the table once the grid commits a
            ' row, which happens on row change or focus loss.
            Me.daReportList.Update(Me.dsReportList.Tables("ReportList"))
        Catch ex As Exception
            Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "gridReportList_AfterRowUpdate()", False, False)
        End Try
    End Sub

    Private Sub gridReportList_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridReportList.BeforeRowsDeleted
        On Error Resume Next

        ' Suppresses the grid's own prompt so only the confirmation below is shown.
        e.DisplayPromptMsg = False

        ' Only the active row is checked: the fixed add-row or a row with no ReportID cancels the
        ' delete. Appending "" guards against Nothing text.
        If gridReportList.ActiveRow.IsAddRow Or gridReportList.ActiveRow.Cells("ReportID").Text & "" = "" Then
            e.Cancel = True
            Exit Sub
        End If

        ' The second button, No, is the default, so pressing Enter does not delete.
        If MessageBox.Show("Are you sure you want to delete the selected row(s)?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
            Exit Sub
        End If

        ' Writes one log line per selected row, with user ID, table, action and trimmed report
        ' name joined by "~" and a Chr(246) separator. The actual save happens afterwards in
        ' AfterRowsDeleted.
        For i As Integer = 0 To gridReportList.Selected.Rows.Count - 1
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~ReportList~" & Chr(246) & "~Delete~" & Chr(246) & "~" & gridReportList.Selected.Rows(i).Cells("ReportName").Text.Trim)
        Next
    End Sub

    Private Sub gridReportList_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridReportList.BeforeRowUpdate
        ' A DBNull value reads as an empty string here. Cancelling keeps the row in edit, so
        ' AfterRowUpdate does not save a row without a file name.
        If gridReportList.ActiveRow.Cells("ReportFileName").Value.ToString.Trim = "" Then
            MessageBox.Show("Report filename is required field.", "Incomplete Entry", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub gridReportList_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridReportList.ClickCellButton
        Dim strReportFile As String = GetReportName()
        ' An empty result means the dialog was cancelled or the file was rejected, so the cell
        ' keeps its value.
        If strReportFile = String.Empty Then Exit Sub
        e.Cell.Value = strReportFile
        If gridReportList.ActiveRow.Cells("ReportName").Value.ToString.Trim = "" Then
            ' For example, picking "Sales.rpt" fills a blank Report Name with "Sales". Replace
            ' removes every case-sensitive ".rpt" in the name.
            gridReportList.ActiveRow.Cells("ReportName").Value = e.Cell.Value.ToString.Replace(".rpt", "")
        End If
    End Sub

    Private Sub gridReportList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridReportList.InitializeLayout
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' This mode decides when BeforeRowUpdate and AfterRowUpdate fire, and so when rows reach
        ' the database.
        gridReportList.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnRowChangeOrLostFocus

        e.Layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

        With e.Layout.Override
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            ' Extended selection allows several rows at once, which the delete logging loop walks
            ' through.
            .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
            .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
        End With

        With Me.gridReportList.DisplayLayout.Bands(0)
            ' These columns stay in the table but are hidden; ReportID is set by AfterRowInsert.
            .Columns("ReportID").Hidden = True
            .Columns("LastUpdated").Hidden = True
            .Columns("isSystemReport").Hidden = True

            .Columns("ReportName").Header.Caption = "Report Name"
            .Columns("ReportName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

            .Columns("ReportFileName").Header.Caption = "Report File"
            .Columns("ReportFileName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ReportFileName").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton
            .Columns("ReportFileName").Width = 200

            .Columns("ReportGroup").Header.Caption = "Group Name"
            .Columns("ReportGroup").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            ' New rows default to the group "Custom" and to isSystemReport "0".
            .Columns("ReportGroup").DefaultCellValue = "Custom"

            .Columns("isSystemReport").DefaultCellValue = "0"
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Returns only the file name after the last backslash, or an empty string when the dialog is
    ''' cancelled or the user declines to pick again after a duplicate. Continue Do reopens the same
    ''' dialog, and Exit Do ends the loop.
    ''' </summary>
    Private Function GetReportName() As String
        Dim strFileName As String
        Dim strMessage As String
        Dim objOpenFileDialog As New System.Windows.Forms.OpenFileDialog
        With objOpenFileDialog
            Do
                Try
                    .InitialDirectory = Application.StartupPath & "\Reports"
                Catch ex As System.IO.DirectoryNotFoundException
                    .InitialDirectory = Application.StartupPath
                End Try
                .Title = "Reports"
                .Filter = "Comma File (*.rpt)|*.rpt"
                .FilterIndex = 0
                .CheckFileExists = False
                .Multiselect = False
                If .ShowDialog() = Windows.Forms.DialogResult.OK AndAlso .FileName <> String.Empty Then
                    ' For example, "C:\App\Reports\Sales.rpt" becomes "Sales.rpt"; the folder is
                    ' not kept.
                    strFileName = CStr(.FileName.Substring(.FileName.LastIndexOf("\") + 1))
                Else
                    strFileName = String.Empty
                End If
                If Not strFileName = String.Empty Then
                    ' Doubling apostrophes makes "O'Neil.rpt" become 'O''Neil.rpt' inside the SQL
                    ' literal. Only the name is compared, so the same name from another folder
                    ' still counts as listed.
                    Dim strSQL As String = "SELECT COUNT(*) FROM ReportList WHERE ReportFileName='" & strFileName.Replace("'", "''") & "'"
                    If gf_ExecuteQueryScalar(strSQL, Nothing) <> "0" Then
                        strMessage = "The report you are trying to add is either a BillQuick standard report or " & vbCrLf
                        strMessage &= "has already been added to the Report List." & vbCrLf & vbCrLf
                        strMessage &= "Would you like to select a different report instead?" & vbCrLf
                        ' Yes reopens the picker; No returns empty so the cell is left unchanged.
                        If MessageBox.Show(strMessage, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Continue Do
                        End If
                        strFileName = String.Empty
                    End If
                End If
                Exit Do
            Loop
            ' The dialog is reused across retries and disposed only once the loop ends.
            .Dispose()
        End With
        Return strFileName
    End Function

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim objClsCustomizePrintPreviewControl As clsCustomizePrintPreviewControl
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()

            Case "kPrint"
                objClsCustomizePrintPreviewControl = New clsCustomizePrintPreviewControl
                objClsCustomizePrintPreviewControl.InfragisticsPrintPreview(gridReportList, "BillQuick Report List Screen View. - Printed on:" & Today, "Copyright 2007, 2008 Contoso Ltd.", 1)

            Case "kDelete"
                ' Runs through BeforeRowsDeleted for confirmation and logging, then
                ' AfterRowsDeleted for saving.
                gridReportList.DeleteSelectedRows()

            Case "kClose"
                Me.Close()

            Case "kAutofit"
                With gridReportList.DisplayLayout
                    ' Autofit and best fit exclude each other: checking autofit unchecks best fit,
                    ' and fp_BestFit does the reverse.
                    If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                        'Turn BestFit off
                        CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                        'Turn AutFoit on
                        .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                    Else
                        'Turn AutFoit off
                        .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    End If
                End With

            Case "kSelectAll"
                ' Selects every top-level row so that delete and print act on all of them.
                For i As Int32 = 0 To Me.gridReportList.Rows.Count - 1
                    Me.gridReportList.Rows(i).Selected = True
                Next

            Case "kBestFit"
                Call fp_BestFit()
        End Select
    End Sub

    Private Sub cmdHelp_Click()
        Try
            ' Errors from showing help are reported through the shared handler rather than raised.
            Call gp_ShowHelp(594, Me)
            Exit Sub

        Catch ex As Exception
            Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmReportList_cmdhelp_Click()", False, False)
            Exit Sub
        End Try

    End Sub

    Private Sub fp_BestFit()
        ' When checked, it unchecks autofit and sizes columns to their content through the helper.
        ' When unchecked, it turns off autofit style and leaves the current widths.
        Dim bBestFit As Boolean = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        If bBestFit = True Then
            CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            Dim objClsCustomizeGridControl As New clsCustomizeGridControl
            objClsCustomizeGridControl.PerformBestFit(gridReportList, True)
        Else
            gridReportList.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

#End Region

End Class

#End Region
