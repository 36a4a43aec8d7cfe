' Lets a user choose which reports one employee may run: the grid lists every report with an Allow
' checkbox, and saving stores the unchecked ones in ReportControl as refusals. On load, initConn
' binds the grid, which fires InitializeLayout to style the columns and lock them for the
' supervisor ID; the window and toolbar state are restored afterwards. Toolbar clicks go through
' TB_ToolClick to bulk assign, save, fit and print. The employee ID is read from lblEmployeeID
' throughout, and cnGlobal is the shared connection for both the read and the transactional save.
Option Explicit On

Public Class frmReportSecurity

    Private Sub frmReportSecurity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iLeft As Int32
        Dim iTop As Int32

        Try

            ' Runs before the bounds are restored, so the grid is bound and laid out first; a
            ' query failure is caught below like any other load error.
            Call initConn()

            'get toolbar states and window bounds from registry
            CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BF", "0")
            CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "1")
            gp_GetDefaultXY(Me.Width, Me.Height, iLeft, iTop)
            ' A saved State of "2" maximizes the window; any other value restores the saved
            ' rectangle, falling back to gp_GetDefaultXY's position and a 680 by 430 size.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", iLeft), _
                             GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", iTop), _
                             GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "680"), _
                             GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "430"))
                Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            lblEmployee.Text = gs_Employee_CusLabels(0) & " ID:"
            ' Usage tracking is skipped when the global instrument object was never created.
            If objBQInstrumentGlobal IsNot Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub initConn()

        Dim dtabAllReports As DataTable
        Dim strQuery As String

        ' Allow is 0 for reports that have a ReportControl row for this employee and -1 for all
        ' others, matching VB's True, so the two halves of the union give each report once with
        ' its current state.
        strQuery = "SELECT 0 AS Allow ,ReportID, ReportName,ReportGroup,ReportFileName,isSystemReport,LastUpdated FROM ReportList "
        'Reports already excluded in ReportControl
        strQuery &= " WHERE ReportID IN(Select ReportID FROM ReportControl WHERE EmployeeID='"

        ' Quotes are doubled so an ID such as a'b becomes a''b and stays inside the SQL literal.
        strQuery &= lblEmployeeID.Text.Replace("'", "''")
        strQuery &= "') "
        strQuery &= "UNION SELECT -1 AS Allow ,ReportID, ReportName,ReportGroup,ReportFileName,isSystemReport,LastUpdated FROM ReportList "
        'Reports not in ReportControl
        strQuery &= " WHERE ReportID NOT IN(Select ReportID FROM ReportControl WHERE EmployeeID='"
        strQuery &= lblEmployeeID.Text.Replace("'", "''")
        strQuery &= "') "

        dtabAllReports = gf_GetDataTable(strQuery, cnGlobal)

        ' Setting DataSource raises InitializeLayout, so the column setup there depends on
        ' lblEmployeeID already holding the ID.
        gridReportList.DataSource = dtabAllReports

    End Sub


    Private Sub gridReportList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridReportList.InitializeLayout

        Try


            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
            ' Cell edits reach the DataTable only when the row changes or the grid loses focus,
            ' which is why cmdAssign calls Update on each row it changes.
            gridReportList.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnRowChangeOrLostFocus

            e.Layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With e.Layout.Override
                .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
                .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
                .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            End With

            With gridReportList.DisplayLayout.Bands(0)
                .Columns("Allow").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

                ' The supervisor's Allow column is read-only, which also makes cmdAssign skip
                ' every row and cmdSave exit early.
                If lblEmployeeID.Text.ToUpper = "SUPERVISOR" Then
                    .Columns("Allow").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                Else
                    .Columns("Allow").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                End If

                ' ReportID is hidden but is still read by cmdSave to build each refusal row.
                .Columns("ReportID").Hidden = True
                .Columns("LastUpdated").Hidden = True
                .Columns("isSystemReport").Hidden = True

                .Columns("ReportName").Header.Caption = "Report Name"
                .Columns("ReportName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("ReportName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

                .Columns("ReportFileName").Header.Caption = "Report File"
                .Columns("ReportFileName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("ReportFileName").Width = 200
                .Columns("ReportFileName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

                .Columns("ReportGroup").Header.Caption = "Group Name"
                .Columns("ReportGroup").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("ReportGroup").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            End With

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub TB_ToolClick(ByVal sender As System.Object, _
                             ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Dim clsToolbar As clsCustomizePrintPreviewControl

        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kPrint"
                clsToolbar = New clsCustomizePrintPreviewControl()
                clsToolbar.InfragisticsPrintPreview(Me.gridReportList, _
                                                    "BillQuick Report List Screen View. - Printed on:" & Today, _
                                                 "Copyright 2007, 2008 Sample Vendor Co.", clsCustomizePrintPreviewControl.BQUnit.Inch)

            Case "kClose"
                Call Me.Close()

            Case "kAutofit"
                With gridReportList.DisplayLayout
                    ' AutoFit and BestFit are kept exclusive: checking one unchecks the other.
                    If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                        CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                        .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                    Else
                        .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    End If
                End With

            Case "kSave"
                cmdSave_Click()

            Case "kBestFit"
                fp_BestFit()

            Case "kAssign"
                cmdAssign(True)

            Case "kUnAssign"
                cmdAssign(False)

        End Select

    End Sub

    ''' <summary>
    ''' Sets Allow to pDoAssign on each selected row, True to allow and False to refuse, changing
    ''' only the grid; nothing is stored until cmdSave runs.
    ''' </summary>
    Private Sub cmdAssign(Optional ByVal pDoAssign As Boolean = True)

        Dim _Row As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            If (gridReportList.Selected.Rows.Count = 0) Then
                MessageBox.Show("Please select at least one row ", _
                                "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Try
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            gridReportList.BeginUpdate()
            For Each _Row In gridReportList.Selected.Rows

                ' The check is on the column's activation, not the cell's, so either every
                ' selected row is changed or none is.
                If _Row.Cells("Allow").Column.CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit Then

                    _Row.Cells("Allow").Value = pDoAssign
                    _Row.Update()


                End If

            Next
            gridReportList.EndUpdate()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdHelp_Click()
        Try
            ' Opens help for this form by its fixed topic number.
            gp_ShowHelp(595, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdSave_Click()
        Dim iLoop As Int32
        Dim sSqlPhase As String
        Dim cmdSave As OleDb.OleDbCommand
        Dim trnSave As OleDb.OleDbTransaction = Nothing

        Try

            ' Nothing is written for the supervisor ID.
            If lblEmployeeID.Text.ToUpper = "SUPERVISOR" Then Exit Try
            lblEmployeeID.Focus()

            ' ReportControl holds only refused reports. Every row for this employee is deleted
            ' first and then rebuilt from the grid, so each save is a full replace, in one
            ' transaction so that a failure part way leaves the stored refusals as they were.
            sSqlPhase = "DELETE FROM ReportControl WHERE EmployeeID='"
            sSqlPhase &= lblEmployeeID.Text.Replace("'", "''")
            sSqlPhase &= "'; "
            gp_cnGlobal(True)
            ' The delete and all inserts share this transaction, so Rollback in the catch restores
            ' the previous refusals if any statement fails.
            trnSave = cnGlobal.BeginTransaction()
            ' This one command object is reused for every insert below, so each insert runs inside
            ' trnSave.
            cmdSave = New OleDb.OleDbCommand(sSqlPhase, cnGlobal, trnSave)
            cmdSave.ExecuteNonQuery()

            For iLoop = 0 To gridReportList.Rows.Count - 1
                ' Only unchecked rows are stored; a row set by cmdAssign(False) holds Boolean
                ' False, which compares equal to 0 here.
                If gridReportList.Rows(iLoop).Cells("Allow").Value = 0 Then
                    ' SQL providers get the date as a quoted string, others as a #-delimited date
                    ' literal; both store the current time in UTC, and the IDs are written as
                    ' braced GUID strings.
                    If gs_DataProvider.ToUpper = "SQL" Then
                        sSqlPhase = "INSERT INTO ReportControl(ReportControlID,ReportID,EmployeeID, LastUpdated) " & _
                                      "VALUES ( '{" & System.Guid.NewGuid.ToString & "}','{" & gridReportList.Rows(iLoop).Cells("ReportID").Value.ToString & "}','" & lblEmployeeID.Text.Replace("'", "''") & "', '" & TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                    Else
                        sSqlPhase = "INSERT INTO ReportControl (ReportControlID,ReportID,EmployeeID, LastUpdated) " & _
                                      " VALUES ('{" & System.Guid.NewGuid.ToString & "}','{" & gridReportList.Rows(iLoop).Cells("ReportID").Value.ToString & "}','" & lblEmployeeID.Text.Replace("'", "''") & "', #" & TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "#);"
                    End If
                    cmdSave.CommandText = sSqlPhase
                    cmdSave.ExecuteNonQuery()
                End If
            Next
            trnSave.Commit()
            ' Cleared after commit so a later error from the message or log write does not call
            ' Rollback on a committed transaction.
            trnSave = Nothing
            gp_ShowConfirmMessage("Data update was successfull!", True)

            ' Log fields are user ID, area, action and detail, separated by a tilde, Chr(246),
            ' tilde sequence.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "ReportSecurity" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & " Security Modified for" & lblEmployeeID.Text.Trim)

        Catch ex As Exception
            If trnSave IsNot Nothing Then trnSave.Rollback()
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Applies best fit through clsCustomizeGridControl when the kBestFit button is checked and
    ''' unchecks AutoFit; when unchecked it only turns grid autofit off and leaves column widths as
    ''' they are.
    ''' </summary>
    Private Sub fp_BestFit()
        Dim oGridUtil As clsCustomizeGridControl
        Dim bCheck As Boolean

        'Check the state of the button
        bCheck = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        'Set BestFit
        If bCheck = True Then
            'Uncheck the other button
            CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False

            oGridUtil = New clsCustomizeGridControl
            oGridUtil.PerformBestFit(Me.gridReportList, True)
        Else
            gridReportList.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If

    End Sub
End Class
