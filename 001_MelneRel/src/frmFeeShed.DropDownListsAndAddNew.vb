' Keeps four grid drop-down lists (employees, employee groups, activities and activity groups)
' current for the fee schedule grid and lets the user add a new record from any of them. Each time
' the form is activated, it compares its own last-refresh time with a global change time for each
' entity and reloads only the lists that are out of date. Every reload clears and refills a table
' in f_dsFeeSchedule, puts an "_Add New ..." row at index 0, rebinds the drop-down and gives the
' matching filter grid its own copy of the same query. Picking that first row opens the matching
' maintenance form with gridFS events switched off and records which drop-down asked in
' CURRENT_ADDNEW_COMBO. On the next activation, fp_FillNewlyAddedID writes the ID from
' gs_NewlyAddedRecord into the active grid row and resets both markers.
Imports System.Data.OleDb

Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

#Region " Auto Refresh Data "
    ''' <summary>
    ''' A call made while blnIsLoading is set only clears the flag and returns before the Try block,
    ''' so neither the lists nor f_dtLastRefreshed are changed. Every later call goes through the
    ''' timestamp checks.
    ''' </summary>
    Private Sub fp_AutoRefreshData()
        If blnIsLoading = True Then
            blnIsLoading = False
            Exit Sub
        End If
        ' Whatever happens inside, the Finally block stamps f_dtLastRefreshed with the current
        ' time. The next activation therefore reloads only the lists whose global timestamp has
        ' moved past this moment.
        Try
            Dim blnRetPop As Boolean
            ' Each check reloads one list independently. For example, if the form was last
            ' refreshed at 10:00 and g_dtActivity is 10:05 while the other three globals are
            ' older, only the activity list is rebuilt.
            If f_dtLastRefreshed < g_dtEmployee Then
                'Flag that should stop DIRTY flag checking etc. eating up resources
                gridFS.EventManager.AllEventsEnabled = True
                blnRetPop = fp_PopulateEmpDropDownTables()
            End If
            If f_dtLastRefreshed < g_dtEG Then
                'Flag that should stop DIRTY flag checking etc. eating up resources
                gridFS.EventManager.AllEventsEnabled = True
                blnRetPop = fp_FloodDropDownEmpGroup()
            End If
            If f_dtLastRefreshed < g_dtActivity Then
                'Flag that should stop DIRTY flag checking etc. eating up resources
                gridFS.EventManager.AllEventsEnabled = True
                blnRetPop = fp_FloodDropdownActivity()
            End If
            If f_dtLastRefreshed < g_dtAG Then
                'Flag that should stop DIRTY flag checking etc. eating up resources
                gridFS.EventManager.AllEventsEnabled = True
                blnRetPop = fp_FloodDropdownActivityGroup()
            End If
            ' Runs after the reloads, so a record added through another form is already in its
            ' refreshed list when its ID is written into the grid cell.
            fp_FillNewlyAddedID()
        Catch ex As Exception
            'Trap if error
        Finally
            'Specifis last time control was updated based
            'upon most recently changed Employee record
            'Employee can only be changed at same company so its OK
            f_dtLastRefreshed = Now()
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the employee list and filter grid are rebound. If anything throws,
    ''' gp_ExceptionHandler is called and the function ends without reaching Return True, so it
    ''' yields False.
    ''' </summary>
    Public Function fp_PopulateEmpDropDownTables() As Boolean
        Dim dadEmpSnap1 As OleDbDataAdapter
        Dim strSQLCommand As String
        Dim drNew As DataRow
        Try
            Try
                strSQLCommand = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpBillRate, "
                ' Cost rate is shown with overhead already applied, under the original column
                ' name. For example, EmpCostRate 40 with OverheadFactor 1.5 appears as 60.
                strSQLCommand = strSQLCommand & "(EmpCostRate * OverheadFactor) AS EmpCostRate ,IsSub FROM Employee WHERE "
                strSQLCommand = strSQLCommand & "(Employee.Status = 'Active') "
                ' When the box is checked, every row that passed the Active filter also meets the
                ' added condition, so subcontractors stay in the list. When it is unchecked, only
                ' rows with isSub 0 or NULL remain.
                If chkShowVendors.Checked = True Then
                    strSQLCommand = strSQLCommand & " AND (Status='Active' OR Status IS NULL ) "
                Else
                    strSQLCommand = strSQLCommand & " AND (isSub = 0 OR isSub IS NULL ) "
                End If
                strSQLCommand = strSQLCommand & "ORDER BY EmployeeID;"
                dadEmpSnap1 = New OleDbDataAdapter(strSQLCommand, cnGlobal)
                ' Fill adds rows to an existing table of the same name, so the old rows are
                ' cleared first. Without this, each refresh would stack a new copy of the list
                ' under the previous one.
                If Not f_dsFeeSchedule.Tables("EmpTable") Is Nothing Then f_dsFeeSchedule.Tables("EmpTable").Rows.Clear()
                dadEmpSnap1.Fill(f_dsFeeSchedule, "EmpTable")
                ' The placeholder row sets only the key column and must stay at index 0. The
                ' add-new handlers treat a selected row index of 0 as the request to create a
                ' record.
                drNew = f_dsFeeSchedule.Tables("EmpTable").NewRow
                drNew("EmployeeID") = "_Add New ..."
                f_dsFeeSchedule.Tables("EmpTable").Rows.InsertAt(drNew, 0)
                dvEmp = New DataView(f_dsFeeSchedule.Tables("EmpTable"))
                With dropdownEmp
                    ' Clearing DataSource before assigning the same table again makes the
                    ' drop-down rebind to the refilled rows.
                    .DataSource = Nothing
                    .DataSource = f_dsFeeSchedule.Tables("EmpTable")
                    .Enabled = True
                End With
                ' The filter grid gets a separate table built from the same SQL, so it has no
                ' "_Add New ..." row.
                GridEmpFilter.DataSource = gf_GetDataTable(strSQLCommand, cnGlobal)
                Return True
            Catch ex As Exception
                'Trap if error
                gp_ExceptionHandler(ex, False, True)
            End Try
        Finally
            dadEmpSnap1.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same refresh pattern as the employee list. Because the SQL compares isInactive &lt;&gt; -1,
    ''' any group whose isInactive is NULL makes the comparison unknown and is left out.
    ''' </summary>
    Public Function fp_FloodDropDownEmpGroup() As Boolean
        Dim dadEG As OleDbDataAdapter
        Dim strSQLCommand As String
        Dim drNew As DataRow
        Try
            Try
                ' LastUpdated is loaded here but hidden in the employee group filter grid.
                strSQLCommand = "SELECT EGID, EGName, LastUpdated FROM EmployeeGroup WHERE isInactive<>-1 ORDER BY EGID;"
                dadEG = New OleDbDataAdapter(strSQLCommand, cnGlobal)
                If Not f_dsFeeSchedule.Tables("EG") Is Nothing Then f_dsFeeSchedule.Tables("EG").Rows.Clear()

                dadEG.Fill(f_dsFeeSchedule, "EG")
                drNew = f_dsFeeSchedule.Tables("EG").NewRow
                drNew("EGID") = "_Add New ..."
                f_dsFeeSchedule.Tables("EG").Rows.InsertAt(drNew, 0)
                dvEG = New DataView(f_dsFeeSchedule.Tables("EG"))
                f_dsFeeSchedule.Tables("EG").Dispose()
                With dropdownEmpGroup
                    .DataSource = Nothing
                    .DataSource = f_dsFeeSchedule.Tables("EG")
                    .Enabled = True
                End With
                GridEmpGrpFilter.DataSource = gf_GetDataTable(strSQLCommand, cnGlobal)
                Return True
            Catch ex As Exception
                'Trap if error
                gp_ExceptionHandler(ex, False, True)
            End Try
        Finally
            dadEG.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Builds the activity list. When employee control is not skipped, security is on and the user
    ''' is not SUPERVISOR (compared in upper case), the list is limited to activities joined to the
    ''' user's EmployeeControl rows with ControlType 2.
    ''' </summary>
    Public Function fp_FloodDropdownActivity() As Boolean
        Dim dadActivitySnap As OleDbDataAdapter
        Dim strSQLCommand As String
        Dim drNew As DataRow
        Dim strMessage As String
        Try
            Try
                strSQLCommand = "SELECT ActivityID, ActivityDescription, ActivityBillable, AC_MinHours, AC_CostRate, AC_BillRate "
                If fb_SkipEmployeeControl = False And Not gs_UserID.ToUpper = "SUPERVISOR" And gb_SecurityOn Then
                    strSQLCommand = strSQLCommand & "FROM Activity INNER JOIN "
                    strSQLCommand = strSQLCommand & "(SELECT ControlID FROM EmployeeControl WHERE EmployeeControl.ControlType = 2 "
                    ' Doubling single quotes keeps the user ID a literal inside the SQL text. For
                    ' example, O'Neil becomes O''Neil.
                    strSQLCommand = strSQLCommand & "AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') ec "
                    strSQLCommand = strSQLCommand & "ON Activity.ActivityID = ec.ControlID "
                Else
                    strSQLCommand = strSQLCommand & "FROM Activity "
                End If
                ' Unlike the two group queries, this condition keeps rows whose IsInActive is NULL
                ' explicitly.
                strSQLCommand = strSQLCommand & "Where (IsInActive <> -1 or IsInActive is NULL) "
                strSQLCommand = strSQLCommand & "ORDER BY ActivityID;"
                dadActivitySnap = New OleDbDataAdapter(strSQLCommand, cnGlobal)
                If Not f_dsFeeSchedule.Tables("ActivityTable") Is Nothing Then f_dsFeeSchedule.Tables("ActivityTable").Rows.Clear()
                dadActivitySnap.Fill(f_dsFeeSchedule, "ActivityTable")
                drNew = f_dsFeeSchedule.Tables("ActivityTable").NewRow
                drNew("ActivityID") = "_Add New ..."
                f_dsFeeSchedule.Tables("ActivityTable").Rows.InsertAt(drNew, 0)
                dvAC = New DataView(f_dsFeeSchedule.Tables("ActivityTable"))
                ' A count of 1 means the query returned nothing and only the placeholder row
                ' exists. If the user answers Yes, the activity screen opens as a modal dialog,
                ' and binding continues after it closes.
                If f_dsFeeSchedule.Tables("ActivityTable").Rows.Count = 1 Then
                    strMessage = "There is no " & gs_ActivityCode_CusLabels(0) & " code existing in your BillQuick Datafile. " & vbCrLf
                    strMessage = strMessage & "if " & gs_ActivityCode_CusLabels(0) & " code exist then make sure at least one " & gs_ActivityCode_CusLabels(0) & vbCrLf
                    strMessage = strMessage & "is having Inactive UnChecked prior to using Service Fee Schedule screen." & vbCrLf & vbCrLf
                    strMessage = strMessage & "Would you like to open the " & gs_ActivityCode_CusLabels(0) & " code screen ?"
                    If MessageBox.Show(strMessage, "Question", MessageBoxButtons.YesNo, _
                                              MessageBoxIcon.Question, _
                                              MessageBoxDefaultButton.Button1) = _
                                          Windows.Forms.DialogResult.Yes Then
                        frmActivity.DefInstance.ShowDialog()
                    Else
                        'Do nothing
                    End If
                Else
                    'Do nothing
                End If
                With dropdownAC
                    .DataSource = Nothing
                    .DataSource = f_dsFeeSchedule.Tables("ActivityTable")
                    .Enabled = True
                End With
                GridActFilter.DataSource = gf_GetDataTable(strSQLCommand, cnGlobal)
                Return True
            Catch ex As Exception
                'Trap if error
                gp_ExceptionHandler(ex, False, True)
            End Try
        Finally
            dadActivitySnap.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the employee group list, including leaving out rows whose isInactive is
    ''' NULL.
    ''' </summary>
    Public Function fp_FloodDropdownActivityGroup() As Boolean
        Dim dadAGrp As OleDbDataAdapter
        Dim strSQLCommand As String
        Dim drNew As DataRow
        Try
            Try
                strSQLCommand = "SELECT AGID, AGDesc FROM ActivityGroup  WHERE isInactive<>-1  ORDER BY AGID;"
                dadAGrp = New OleDbDataAdapter(strSQLCommand, cnGlobal)
                If Not f_dsFeeSchedule.Tables("AG") Is Nothing Then f_dsFeeSchedule.Tables("AG").Rows.Clear()
                dadAGrp.Fill(f_dsFeeSchedule, "AG")
                drNew = f_dsFeeSchedule.Tables("AG").NewRow
                drNew("AGID") = "_Add New ..."
                f_dsFeeSchedule.Tables("AG").Rows.InsertAt(drNew, 0)
                dvAG = New DataView(f_dsFeeSchedule.Tables("AG"))
                f_dsFeeSchedule.Tables("AG").Dispose()
                With dropdownAG
                    .DataSource = Nothing
                    .DataSource = f_dsFeeSchedule.Tables("AG")
                    .Enabled = True
                End With
                GridActGrpFilter.DataSource = gf_GetDataTable(strSQLCommand, cnGlobal)
                Return True
            Catch ex As Exception
                'Trap if error
                gp_ExceptionHandler(ex, False, True)
            End Try
        Finally
            dadAGrp.Dispose()
        End Try
    End Function
#End Region

#Region " Auto Refresh Data "

    ''' <summary>
    ''' Activated also fires when focus comes back from an add-new form opened by this form. That is
    ''' how a newly added ID reaches the grid.
    ''' </summary>
    Private Sub frmFeeShed_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        fp_AutoRefreshData()
    End Sub
#End Region
    ''' <summary>
    ''' One handler serves all four drop-downs and passes the key and gridFS to the shared
    ''' gp_ddkeyup2.
    ''' </summary>
    Private Sub dropdownEmp_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles dropdownEmp.KeyDown, dropdownAC.KeyDown, dropdownAG.KeyDown, dropdownEmpGroup.KeyDown
        gp_ddkeyup2(eventArgs.KeyCode, eventSender, gridFS, "")
    End Sub


    Private Sub dropdownEmp_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles dropdownEmp.Validating, dropdownAC.Validating, dropdownAG.Validating, dropdownEmpGroup.Validating
        ' Replaces whatever text was typed into any of the four drop-downs with the result of
        ' gf_CleanString2 before validation completes.
        CType(eventSender, Infragistics.Win.UltraWinGrid.UltraDropDown).Text = gf_CleanString2(CType(eventSender, Infragistics.Win.UltraWinGrid.UltraDropDown).Text)
    End Sub

#Region " GridLayout Event : All other filters "
    ''' <summary>
    ''' Only the five listed columns stay visible. The loop hides every other column, so a column
    ''' added to the employee SQL stays hidden until its key is added to the If condition.
    ''' </summary>
    Private Sub GridEmpFilter_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles GridEmpFilter.InitializeLayout
        With eventArgs.Layout.Bands(0)
            .Columns("EmployeeID").Header.Caption = "ID"
            .Columns("EmployeeID").Width = 130

            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("EmpLName").Width = 80

            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpFName").Width = 80

            .Columns("EmpMI").Header.Caption = "MI"
            .Columns("EmpMI").Width = 22

            .Columns("EmpTitle").Header.Caption = "Title"
            .Columns("EmpTitle").Width = 95

            Dim intX As Integer
            For intX = 0 To .Columns.Count - 1
                If .Columns(intX).Key = "EmployeeID" Or _
                   .Columns(intX).Key = "EmpLName" Or _
                   .Columns(intX).Key = "EmpFName" Or _
                   .Columns(intX).Key = "EmpMI" Or _
                   .Columns(intX).Key = "EmpTitle" Then
                Else
                    .Columns(intX).Hidden = True
                End If
            Next intX
        End With
        GridEmpFilter.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        ' The shared layout and color helpers run after the column setup, for this filter grid and
        ' for the group filter below.
        gp_SetGridlayout(eventArgs, False)
        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
    End Sub


    ''' <summary>
    ''' Shows the ID and name columns of the employee group filter with their own captions and
    ''' widths.
    ''' </summary>
    Private Sub GridEmpGrpFilter_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles GridEmpGrpFilter.InitializeLayout
        With eventArgs.Layout.Bands(0)
            .Columns("EGID").Header.Caption = "ID"
            .Columns("EGID").Width = 55
            .Columns("EGName").Header.Caption = "Group Name"
            .Columns("EGName").Width = 166
            .Columns("LastUpdated").Hidden = True
        End With

        GridEmpGrpFilter.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetGridlayout(eventArgs, False)
        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
    End Sub

#End Region

    ''' <summary>
    ''' Shared by the four drop-downs. Text is read through late binding on the Object sender, and
    ''' the placeholder text is cleared so it is not left behind as a typed value.
    ''' </summary>
    Private Sub dropdownEmp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dropdownEmp.Leave, dropdownAC.Leave, dropdownAG.Leave, dropdownEmpGroup.Leave
        If eventSender.Text.Trim = "_Add New ..." Then
            eventSender.Text = ""
        End If
    End Sub

#Region " Fill Combo with Newly Added "
    ''' <summary>
    ''' Does nothing while gs_NewlyAddedRecord is blank. Otherwise it writes the trimmed ID into the
    ''' active row's cell for whichever drop-down started the add, with grid events switched off.
    ''' </summary>
    Private Sub fp_FillNewlyAddedID()
        If gs_NewlyAddedRecord.Trim = "" Then
            Exit Sub
        End If

        gridFS.EventManager.AllEventsEnabled = False
        Try
        ' When CURRENT_ADDNEW_COMBO matches no case, for example NONE, nothing is written, but the
        ' Finally block still resets the state.
        Select Case CURRENT_ADDNEW_COMBO
            Case ADDNEW_DROPDOWN.EMP_DD
                gridFS.ActiveRow.Cells("EmployeeID").Value = gs_NewlyAddedRecord.Trim
            Case ADDNEW_DROPDOWN.EMPGRP_DD
                gridFS.ActiveRow.Cells("EGID").Value = gs_NewlyAddedRecord.Trim
            Case ADDNEW_DROPDOWN.ACTIVITY_DD
                gridFS.ActiveRow.Cells("ActivityID").Value = gs_NewlyAddedRecord.Trim
            Case ADDNEW_DROPDOWN.ACTIVITYGRP_DD
                gridFS.ActiveRow.Cells("AGID").Value = gs_NewlyAddedRecord.Trim
        End Select

        Finally
        ' The Finally block runs even if the assignment throws, for example when there is no
        ' active row. Events come back on and both markers are cleared, so a new ID is applied at
        ' most once. The exception itself still reaches the caller's Catch.
        gridFS.EventManager.AllEventsEnabled = True
        CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.NONE
        gs_NewlyAddedRecord = ""
        End Try
    End Sub
#End Region

#Region " Add New "

    ''' <summary>
    ''' Casts the sender to UltraDropDown or UltraCombo depending on IsDropDown. It is held as
    ''' Object, so SelectedRow and Name are resolved at run time. The method acts only when the
    ''' selected row is index 0, the placeholder, and picks the form to open by the control's name.
    ''' </summary>
    Private Sub fp_ShowAddNewForm(ByRef eventSender As System.Object, ByVal IsDropDown As Boolean)
        Dim objActiveCombo As Object ' Combo
        Dim strFormName As String
        If IsDropDown = True Then
            objActiveCombo = CType(eventSender, Infragistics.Win.UltraWinGrid.UltraDropDown)
        Else
            objActiveCombo = CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo)
        End If

        If objActiveCombo.SelectedRow Is Nothing Then Exit Sub
        ' Clearing the global here keeps an ID left over from an earlier add from being written
        ' into the grid on the next activation.
        gs_NewlyAddedRecord = ""
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            strFormName = objActiveCombo.Name
            If objActiveCombo.SelectedRow.Index = 0 Then
                Select Case strFormName
                    Case "dropdownEmp"
                        'Bulk Add screen should have its own security rights check
                        If gb_SecurityOn And (gi_MainSec(9) = 0 Or gi_EmployeeSec(0) = 0 Or gi_EmployeeSec(3) = 0) Then
                            MessageBox.Show("You do not have proper security rights to create new " & gs_Employee_CusLabels(0) & ".", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            With gridFS
                                If .ActiveRow.Cells("EmployeeID").Text & "" = "_Add New ..." Then
                                    'User is old school - meaning indirectly wants to add new part 
                                    'of a text - this is now not allowed
                                    .ActiveRow.Cells("EmployeeID").Value = .ActiveRow.Cells("EmployeeID").Value & ""
                                End If
                            End With
                            'Explicit event disabling ......
                            gridFS.EventManager.AllEventsEnabled = False
                            'Show employee creation form
                            With frmEmp.DefInstance
                                ' The employee form opens as a non-modal MDI child, so this call
                                ' returns at once, and the new ID only comes back later through
                                ' activation.
                                .MdiParent = frmMain.DefInstance
                                .Show()                         'Must be here to avoid hang up
                                .BringToFront()
                                .cmdNew_Click()
                            End With
                        End If
                    ' In the two group cases a denied user leaves through Exit Sub. The Finally
                    ' block still restores the cursor, but the selected row is not cleared.
                    Case "dropdownEmpGroup"
                        'Bulk Add screen should have its own security rights check
                        If gb_SecurityOn And (gi_MainSec(9) = 0 Or gi_EmployeeSec(8) = 0 Or gi_EmployeeSec(5) = 0) Then
                            MessageBox.Show("You do not have proper security rights to create new " & gs_Employee_CusLabels(0) & " group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        With gridFS
                            If .ActiveRow.Cells("EGID").Text & "" = "_Add New ..." Then
                                'User is old school - meaning indirectly wants to add new part 
                                'of a text - this is now not allowed
                                .ActiveRow.Cells("EGID").Value = .ActiveRow.Cells("EGID").Value & ""
                            End If
                        End With
                        gridFS.EventManager.AllEventsEnabled = False
                        'Show form to add - must for this particular form
                        gs_GroupingType = "EMPLOYEE"
                        With frmGrouping.DefInstance
                            .MdiParent = frmMain.DefInstance
                            .Text = gs_Employee_CusLabels(0) & " Group"
                            .Show()
                            .BringToFront()
                            .cmdNew_Click()
                        End With
                    Case "dropdownAC"
                        'Bulk Add screen should have its own security rights check

                        If gb_SecurityOn And (gi_MainSec(1) = 0 Or gi_ActivitySec(0) = 0 Or gi_ActivitySec(3) = 0) Then
                            MessageBox.Show("You do not have proper security rights to  create new " & gs_ActivityCode_CusLabels(0) & ".", _
                                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            With gridFS
                                If .ActiveRow.Cells("ActivityID").Text & "" = "_Add New ..." Then
                                    'User is old school - meaning indirectly wants to add new part 
                                    'of a text - this is now not allowed
                                    .ActiveRow.Cells("ActivityID").Value = .ActiveRow.Cells("ActivityID").Value & ""
                                End If
                            End With
                            'Explicit event disabling ......
                            gridFS.EventManager.AllEventsEnabled = False
                            With frmActivity.DefInstance
                                .MdiParent = frmMain.DefInstance
                                .Show()
                                .BringToFront()
                                ' The activity screen starts a new record by adding a row to its
                                ' grid, where the other forms call cmdNew_Click.
                                .gridActivity.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.AddNew, True, True)
                            End With
                        End If
                    Case "dropdownAG"
                        If gb_SecurityOn And (gi_MainSec(1) = 0 Or gi_ActivitySec(8) = 0 Or gi_ActivitySec(5) = 0) Then
                            MessageBox.Show("You do not have proper security rights to create new " & gs_ActivityCode_CusLabels(0) & " group.", _
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        'Bulk Add screen should have its own security rights check
                        With gridFS
                            If .ActiveRow.Cells("AGID").Text & "" = "_Add New ..." Then
                                'User is old school - meaning indirectly wants to add new part 
                                'of a text - this is now not allowed
                                .ActiveRow.Cells("AGID").Value = .ActiveRow.Cells("AGID").Value & ""
                            End If
                        End With
                        'Explicit event disabling ......
                        gridFS.EventManager.AllEventsEnabled = False
                        gs_GroupingType = "ACTIVITY"
                        With frmGrouping.DefInstance
                            .MdiParent = frmMain.DefInstance
                            .Text = gs_ActivityCode_CusLabels(0) & " Group"
                            .Show()
                            .BringToFront()
                            .cmdNew_Click()
                        End With
                End Select
                'So that next time it can be shown in full
                objActiveCombo.SelectedRow = Nothing
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' Restores the cursor on every path, including early exits and handled errors.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    'Add employee
    Private Sub dropdownEmp_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownEmp.AfterCloseUp
        ' Marks the employee drop-down as the one that asked for a new record, then opens the
        ' form, leaves grid edit mode and turns events back on. The new ID is filled in on a later
        ' activation, not here.
        If Not IsNothing(dropdownEmp.SelectedRow) Then
            If dropdownEmp.SelectedRow.Index = 0 Then
                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.EMP_DD 'EMPLOYEE COMBO WAS CLICKED 
                '..so if new is added, flood this combo with new data and refill current value 
                'Explicit event disabling ......
                gridFS.EventManager.AllEventsEnabled = False
                fp_ShowAddNewForm(eventSender, True)
                gridFS.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
                gridFS.EventManager.AllEventsEnabled = True
            End If
        End If
    End Sub

#End Region

End Class
