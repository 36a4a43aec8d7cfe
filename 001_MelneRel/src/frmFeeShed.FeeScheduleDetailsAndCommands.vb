' Lays out the fee schedule detail grid, ties dropdown value lists to its ID columns, loads the
' detail rows of the schedule picked in cmbFS, and handles the close, delete-row, delete-schedule
' and new-schedule commands. Closing the cmbFS list calls fs_Refresh, which skips the reload when
' fs_LastID already matches the selection and otherwise calls fp_GetFSDetails. fp_GetFSDetails
' clears FeeScheduleDetail in f_dsFeeSchedule, refills it through f_daFeeSheDetails on cnGlobal,
' and leaves a blank add row at the end of the grid. The methods share fs_LastID, the dataset, the
' query part arrays and the blnIsInAddNew flag. InitializeUI and fp_ConfigureUltraDropDown look up
' columns by key, so they need band 0 already bound to the detail columns.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmFeeShed
	Inherits System.Windows.Forms.Form

    '**************************************************************
    '********************* VARIABLE DECLARATIONS*******************
    '**************************************************************

    Private Sub InitializeUI()

        ' Only band 0 is configured; a column key missing from the bound data makes the Columns
        ' lookup throw.
        Dim _Band As Infragistics.Win.UltraWinGrid.UltraGridBand = Me.gridFS.DisplayLayout.Bands(0)
        _Band.Columns("FSCounter").Hidden = True

        _Band.Columns("EmployeeID").Header.VisiblePosition = 0
        ' The header takes the first entry of the custom employee labels, so the grid follows
        ' whatever label the user has set.
        _Band.Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0)
        _Band.Columns("EmployeeID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        _Band.Columns("EmployeeID").Width = 130

        _Band.Columns("EGID").Header.VisiblePosition = 1
        ' The caption is the first character of the custom label plus " Group"; a label "Staff"
        ' gives "S Group". An empty label would make Substring throw.
        _Band.Columns("EGID").Header.Caption = gs_Employee_CusLabels(0).Substring(0, 1) & " Group"
        _Band.Columns("EGID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("EGID").Width = 55

        _Band.Columns("ActivityID").Header.VisiblePosition = 2
        _Band.Columns("ActivityID").Header.Caption = gs_ActivityCode_CusLabels(0)
        _Band.Columns("ActivityID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("ActivityID").Width = 75

        _Band.Columns("AGID").Header.VisiblePosition = 3
        _Band.Columns("AGID").Header.Caption = gs_ActivityCode_CusLabels(0).Substring(0, 1) & " Group"
        _Band.Columns("AGID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("AGID").Width = 55

        _Band.Columns("FSDirectMulti").Header.VisiblePosition = 4
        _Band.Columns("FSDirectMulti").Header.Caption = "PR Mult"
        ' The column chooser shows the full name while the header keeps the short caption so the
        ' narrow 55 pixel column fits.
        _Band.Columns("FSDirectMulti").ColumnChooserCaption = "Pay Rate Multiplier"
        _Band.Columns("FSDirectMulti").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("FSDirectMulti").Width = 55
        ' The multiplier, rate, minimum hours and memo columns start hidden but remain in the band
        ' and its data.
        _Band.Columns("FSDirectMulti").Hidden = True


        _Band.Columns("FSBRMarkup").Header.VisiblePosition = 5
        _Band.Columns("FSBRMarkup").Header.Caption = "BR Mult"
        _Band.Columns("FSBRMarkup").ColumnChooserCaption = "Bill Rate Multiplier"
        _Band.Columns("FSBRMarkup").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("FSBRMarkup").Width = 55
        _Band.Columns("FSBRMarkup").Hidden = True


        _Band.Columns("FSOTMulti").Header.VisiblePosition = 6
        _Band.Columns("FSOTMulti").Header.Caption = "OT Mult"
        _Band.Columns("FSOTMulti").ColumnChooserCaption = "Over Time Multiplier"
        _Band.Columns("FSOTMulti").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("FSOTMulti").Width = 55
        _Band.Columns("FSOTMulti").Hidden = True


        _Band.Columns("FSBillRate").Header.VisiblePosition = 7
        _Band.Columns("FSBillRate").Header.Caption = "Bill Rate"
        ' The "c" currency format uses BQNumberFormatInfo rather than the thread culture, so the
        ' symbol and decimals come from that object.
        _Band.Columns("FSBillRate").Format = "c"
        _Band.Columns("FSBillRate").FormatInfo = BQNumberFormatInfo
        _Band.Columns("FSBillRate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("FSBillRate").Width = 60
        _Band.Columns("FSBillRate").Hidden = True


        _Band.Columns("FSCostRate").Header.VisiblePosition = 8
        _Band.Columns("FSCostRate").Header.Caption = "Cost Rate"
        _Band.Columns("FSCostRate").Format = "c"
        _Band.Columns("FSCostRate").FormatInfo = BQNumberFormatInfo
        _Band.Columns("FSCostRate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("FSCostRate").Width = 60
        _Band.Columns("FSCostRate").Hidden = True


        _Band.Columns("FSMinHours").Header.VisiblePosition = 9
        _Band.Columns("FSMinHours").Header.Caption = "Min Hrs"
        _Band.Columns("FSMinHours").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("FSMinHours").Width = 55
        _Band.Columns("FSMinHours").Hidden = True

        _Band.Columns("FSMemo").Header.VisiblePosition = 10
        _Band.Columns("FSMemo").Header.Caption = "Memo"
        _Band.Columns("FSMemo").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("FSMemo").Width = 100
        _Band.Columns("FSMemo").Hidden = True


        ' LastUpdated is set to NoEdit so the user cannot type into it, and it also starts hidden.
        _Band.Columns("LastUpdated").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        _Band.Columns("LastUpdated").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        _Band.Columns("LastUpdated").Hidden = True


        _Band.Columns("FSID").Hidden = True
        _Band.Columns("QBLinkID").Hidden = True


        ' Only the local reference is released; the band stays owned by the grid.
        _Band = Nothing

    End Sub

    ''' <summary>
    ''' The employee dropdown tables are built first, then the employee group, activity and activity
    ''' group dropdowns are filled.
    ''' </summary>
    Private Sub fp_PopulateCombo()

        fp_PopulateEmpDropDownTables()

        fp_FloodDropDownEmpGroup()
        fp_FloodDropdownActivity()
        fp_FloodDropdownActivityGroup()

    End Sub

    ''' <summary>
    ''' Gets its result by discarding the loaded detail rows and refilling them from a query built
    ''' out of element 1 of the fs_Select, fs_From, fs_Where and fs_Orderby arrays.
    ''' </summary>
    Friend Sub fp_GetFSDetails()
        'Purpose:To get and populate information inside FS Details - ALL CUSTOM LABELS CHANGED

        Dim l_sql As String
        ' A new command is built on each call and becomes the adapter's SelectCommand, replacing
        ' any earlier one.
        Dim l_Command As New OleDb.OleDbCommand
        'Command timeout for Max# SQL Statements Exceeded
        Dim MyTimeOut As Integer
        Try
            ' Called before cnGlobal is assigned as the command's connection below.
            gp_cnGlobal(True)
            ' Painting is suspended during the clear and fill; the Catch block ends the update if
            ' it is still on, so a failure cannot leave the grid frozen.
            Me.gridFS.BeginUpdate()

            ' Pending edits in the active row are discarded so they are not committed into a table
            ' that is about to be cleared.
            If (Not Me.gridFS.ActiveRow Is Nothing) Then
                Me.gridFS.ActiveRow.CancelUpdate()
            End If

            With f_dsFeeSchedule
                If Not .Tables("FeeScheduleDetail") Is Nothing Then
                    ' Fill adds to rows already in the table, so clearing first keeps only the
                    ' selected schedule's rows.
                    .Tables("FeeScheduleDetail").Clear()
                End If
            End With


            fs_Select(1) = "SELECT FSCounter, FSID, ActivityID, FSBillRate, FSOTMulti, EmployeeID, FSDirectMulti, EGID, AGID, FSBRMarkup, FSCostRate,FSMinHours, FSMemo, LastUpdated, QBLinkID "
            fs_From(1) = " FROM FeeScheduleDetail"
            ' Appending "" turns a Nothing value into an empty string, and single quotes are
            ' doubled, so O'Neil becomes 'O''Neil' in the SQL.
            fs_Where(1) = " WHERE FSID = '" & Replace(CStr(Me.cmbFS.Value & ""), "'", "''") & "'"

            ' fs_Orderby(1) is appended as it stands; this method never sets it.
            l_sql = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"

            With l_Command
                .Connection = cnGlobal
                .CommandText = l_sql
                'Command timeout for Max# SQL Statements Exceeded
                MyTimeOut = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                .CommandTimeout = MyTimeOut
            End With

            Me.f_daFeeSheDetails.SelectCommand = l_Command
            Me.f_daFeeSheDetails.Fill(Me.f_dsFeeSchedule, "FeeScheduleDetail")
            Me.gridFS.EndUpdate()
            ' After each load the grid moves to the last row and a new row is added on band 0, so
            ' an empty entry row is ready for input.
            Me.gridFS.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.LastRowInGrid)
            Me.gridFS.DisplayLayout.Bands(0).AddNew()
            ' DoEvents lets the grid repaint before the status is refreshed.
            System.Windows.Forms.Application.DoEvents()

            ' When reached from fs_Refresh, fp_FillStatus runs again right after this returns.
            fp_FillStatus()

            Exit Sub
        Catch ex As Exception
            If Me.gridFS.IsUpdating Then Me.gridFS.EndUpdate()
            gp_ExceptionHandler(ex, False, True)
            Exit Sub
        Finally
        End Try

    End Sub

    Private Sub cmbFS_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFS.AfterCloseUp
        fs_Refresh()
    End Sub

    Public Sub fs_Refresh()
        'Don't refresh data if the selected Fee Schedule is the one already loaded.
        On Error GoTo L_ERROR
        ' Appending "" turns a Nothing fs_LastID into an empty string, so Trim does not fail on
        ' the first call.
        fs_LastID = fs_LastID + ""
        ' With Option Strict Off this compares the trimmed ID with the combo value; choosing the
        ' already loaded schedule keeps the grid and its unsaved edits untouched.
        If fs_LastID.Trim = Me.cmbFS.Value Then Exit Sub

        fp_GetFSDetails()
        fp_FillStatus()

        'Next set fs_LastID = cmbFS.Value
        fs_LastID = Me.cmbFS.Value

        ' Re-enables the grid, which the "D" case of fp_EnableDisable turns off.
        fp_EnableDisable("E")

        fs_LastID = Me.cmbFS.Value

        Exit Sub

L_ERROR:
        ' Errors are reported under the AfterCloseUp name, and the cursor is reset in case a wait
        ' cursor was left on.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmFeeSched_cmbFS_AfterCloseUp()", False, True)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub fp_EnableDisable(ByVal Enable As String)
        ' Only "D" and "E" act, and any other value does nothing; "E" re-enables only the grid and
        ' leaves the two delete tools as they were.
        Select Case Enable
            Case "D"
                Me.TB.Tools("kDelete").SharedProps.Enabled = False
                Me.TB.Tools("kDeleteSFS").SharedProps.Enabled = False
                Me.gridFS.Enabled = False
            Case "E"
                Me.gridFS.Enabled = True
        End Select
    End Sub

    Private Sub cmdClose_Click()
        Try
            ' While any of the four grid dropdowns is open, the click does nothing and the form
            ' stays open.
            If (Me.dropdownEmp.IsDroppedDown Or Me.dropdownAC.IsDroppedDown Or Me.dropdownAG.IsDroppedDown Or Me.dropdownEmpGroup.IsDroppedDown) Then
                Exit Sub
            Else
                Me.Close()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdDelete_Click()
        'This will delete selected row from the grid being currently shown in DataEntry tab.

        If Me.gridFS.Rows.Count = 0 Then
            Exit Sub
        End If
        Try

            ' At least one selected row is required; DeleteSelectedRows removes rows from the
            ' grid's data, and no adapter Update is called here.
            If Me.gridFS.Selected.Rows.Count = 0 Then
                MsgBox("Please select at least one row to delete", MsgBoxStyle.Information, "Message")
                Exit Sub
            Else
                gridFS.DeleteSelectedRows()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdDeleteFS_Click()
        'Purpose: Delete current Fee Schedule

        Dim dr As DataRow
        Dim l_intCount As Integer
        Dim l_sql As String
        Dim l_Connect As OleDb.OleDbConnection

        On Error GoTo L_ERROR

        ' Works only from the first tab; any other tab shows a warning and stops.
        If Me.tabFS.SelectedTab.Index <> 0 Then
            MessageBox.Show("Nothing selected", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If cmbFS.Text.Trim = "" Then Exit Sub
        If Me.cmbFS.Rows.Count = 0 Then Exit Sub

        'Purpose: Determine if there are any Project
        If Me.cmbFS.Rows.Count > 0 Then
            ' Counts projects that reference this schedule, using the same quote doubling, to
            ' choose between the two confirmation prompts.
            l_intCount = gf_ExecuteQueryScalar("SELECT Count(FSID) FROM Project WHERE FSID ='" & Replace(CStr(cmbFS.Value & ""), "'", "''") & "'", cnGlobal)
            If l_intCount > 0 Then

                If MessageBox.Show("Some of your " & gs_Project_CusLabels(0) & " are using this Fee Schedule." & vbNewLine & "Are you sure you want to delete it?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    ' Rows.Find needs a primary key on the FeeSchedule table; if no row matches it
                    ' returns Nothing, and the Delete then raises an error handled at L_ERROR.
                    dr = Me.f_dsFeeSchedule.Tables("FeeSchedule").Rows.Find(Me.cmbFS.Value)
                    dr.Delete()

                    'TTP 3673
                    WriteToEventLogFile(gs_UserID & Chr(126) & Chr(246) & Chr(126) & "Service Fee Schedule" & Chr(126) & Chr(246) & Chr(126) & "Delete" & Chr(126) & Chr(246) & Chr(126) & "SFS ID:" & Me.cmbFS.Text.Trim)

                    ' The deletion is written through f_daFeeSchedule before the projects are
                    ' cleared, so a failed update skips the project change.
                    Me.f_daFeeSchedule.Update(f_dsFeeSchedule.Tables("FeeSchedule"))


                    'clear associated fee schedule from projects
                    l_sql = "UPDATE Project "
                    ' Projects that used this schedule get an empty FSID instead of pointing at a
                    ' deleted schedule.
                    l_sql = l_sql & "SET FSID = '' "
                    l_sql = l_sql & "WHERE FSID = '" & Replace(Me.cmbFS.Text.Trim, "'", "''") & "';"

                    l_Connect = Nothing

                    gf_ExecuteQuery(l_sql, l_Connect)
                Else
                    Exit Sub
                End If
            Else
                'No Project so just delete it
                If MessageBox.Show("Are you sure you want to Delete this Fee Schedule?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    dr = Me.f_dsFeeSchedule.Tables("FeeSchedule").Rows.Find(Me.cmbFS.Value)
                    dr.Delete()

                    'TTP 3673
                    WriteToEventLogFile(gs_UserID & Chr(126) & Chr(246) & Chr(126) & "Service Fee Schedule" & Chr(126) & Chr(246) & Chr(126) & "Delete" & Chr(126) & Chr(246) & Chr(126) & "SFS ID:" & Me.cmbFS.Text.Trim)

                    Me.f_daFeeSchedule.Update(f_dsFeeSchedule.Tables("FeeSchedule"))
                Else
                    Exit Sub
                End If
            End If
        End If

        ' Update accepts the deletion, which drops the row, so Rows(0) is the first remaining
        ' schedule; its FSName is copied only when not null.
        If f_dsFeeSchedule.Tables("FeeSchedule").Rows.Count > 0 Then
            Me.cmbFS.Text = f_dsFeeSchedule.Tables("FeeSchedule").Rows(0)("FSID")
            If Not IsDBNull(f_dsFeeSchedule.Tables("FeeSchedule").Rows(0)("FSName")) Then
                Me.txtDesc.Text = f_dsFeeSchedule.Tables("FeeSchedule").Rows(0)("FSName")
            End If
        Else
            ' With no schedules left, the combo and the grid are cleared and disabled so nothing
            ' can be edited until a new schedule exists.
            Me.cmbFS.Text = ""
            Me.txtDesc.Text = ""
            Me.cmbFS.Enabled = False
            Me.gridFS.Enabled = False

        End If

        'get Fee Schedule details
        fp_GetFSDetails()

        Exit Sub

L_ERROR:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmFeeSched_cmdDeleteFS_Click", False, True)
        Cursor.Current = Cursors.Default

    End Sub

    Public Sub cmdNewFS_Click()
        'blnIsInAddNew prevents multiple New Service Fee Schedule forms from being opened.
        If blnIsInAddNew Then Exit Sub

        'set blnIsInAddNew True so another instance can't be opened.
        blnIsInAddNew = True

        ' The error path resets blnIsInAddNew and re-enables kNew, so a failure cannot lock out
        ' the New command.
        On Error GoTo L_ERROR
        'Purpose: Call popup screen to add new Fee Schedule
        TB.Tools("kNew").SharedProps.Enabled = False

        gs_Formload = "SFS"

        Me.tabFS.TabIndex = 0

        ' ShowDialog(Me) blocks until the dialog closes, so kNew stays disabled and the flag stays
        ' set for the whole time the dialog is open.
        With frmPanSEB.DefInstance
            .ActiveControl = .txtNewID
            .ShowDialog(Me)
        End With

        TB.Tools("kNew").SharedProps.Enabled = True

        blnIsInAddNew = False

        Exit Sub
L_ERROR:
        blnIsInAddNew = False
        TB.Tools("kNew").SharedProps.Enabled = True
        gp_ErrHandler(Err.Number, ErrorToString(), "frmFeeSched_cmdNewFs_Click", False, True)
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Each dropdown uses the same ID column as value and display member, so grid cells both store
    ''' and show the raw ID; the dropdown data and grid columns must already exist.
    ''' </summary>
    Private Sub fp_ConfigureUltraDropDown()
        Me.dropdownAC.ValueMember = "ActivityID"
        Me.dropdownAC.DisplayMember = "ActivityID"
        Me.gridFS.DisplayLayout.Bands(0).Columns("ActivityID").ValueList = dropdownAC
        Me.dropdownAG.ValueMember = "AGID"
        Me.dropdownAG.DisplayMember = "AGID"
        Me.gridFS.DisplayLayout.Bands(0).Columns("AGID").ValueList = dropdownAG
        Me.dropdownEmp.ValueMember = "EmployeeID"
        Me.dropdownEmp.DisplayMember = "EmployeeID"
        Me.gridFS.DisplayLayout.Bands(0).Columns("EmployeeID").ValueList = dropdownEmp
        Me.dropdownEmpGroup.ValueMember = "EGID"
        Me.dropdownEmpGroup.DisplayMember = "EGID"
        Me.gridFS.DisplayLayout.Bands(0).Columns("EGID").ValueList = dropdownEmpGroup

    End Sub

    Private Sub fp_CellChange(ByVal e As Infragistics.Win.UltraWinGrid.UltraGridCell)
        'On Error Resume Next keeps errors here from being shown to the user.
        On Error Resume Next

    End Sub
End Class
