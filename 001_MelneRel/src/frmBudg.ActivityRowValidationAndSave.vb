Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    Private Sub gridBudgetActivity_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridBudgetActivity.BeforeRowUpdate
        Dim sActID As String
        Dim sAGID As String

        'Set anything you need to set in the row which you are adding, here

        'Forget everything if we are addnewing default values to BudgetActivity grid
        If gb_AddNewinProgress Then Exit Sub

        On Error GoTo PROC_ERR
        ' Events stay off while cells are set, so the writes don't raise grid events again. Every
        ' exit below turns them back on.
        gridBudgetActivity.EventManager.AllEventsEnabled = False

        'Generate GUID for new record
        If e.Row.Cells("BAID").Text.Trim = "" Then
            e.Row.Cells("BAID").Value = System.Guid.NewGuid
        End If

        'Get user entered values
        Dim vBudget As String
        vBudget = Trim(e.Row.Cells("BudgetID").Text) & ""

        'writing the below code I got confused with employee and employeeid and so used staff. It should be OK
        Dim vStaff As String
        vStaff = Trim(e.Row.Cells("EmployeeID").Text) & ""
        Dim vEGid As String
        vEGid = Trim(e.Row.Cells("EGID").Text) & ""

        'activityID
        sActID = Trim(e.Row.Cells("ACTIVITYID").Text) & ""
        'agid
        sAGID = Trim(e.Row.Cells("AGID").Text) & ""

        ' A fully blank row shows no message. It still reaches the delete or cancel below, along
        ' with rows missing an employee or activity value.
        If vBudget = "" And vStaff = "" And vEGid = "" And sActID = "" And sAGID = "" Then
            'nobody has bothered to enter anything
        ElseIf vStaff = "" And vEGid = "" Then
            MessageBox.Show("You must enter a value for either Employee ID or Employee Group ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf sActID = "" And sAGID = "" Then
            MessageBox.Show("You must enter a value for either Activity ID or Activity Group ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Blank cells are filled before the row is saved: the combo's current budget, then
            ' zero hours and zero total.
            If Trim(e.Row.Cells("BudgetID").Text & "") = "" Then e.Row.Cells("BudgetID").Value = cmbBudgetID.Value
            If Trim(e.Row.Cells("BAHours").Text & "") = "" Then e.Row.Cells("BAHours").Value = 0

            If Trim(e.Row.Cells("Total").Text & "") = "" Then e.Row.Cells("Total").Value = 0


            gridBudgetActivity.EventManager.AllEventsEnabled = True
            Exit Sub
        End If

        'If AddNew Mode, I am deleting the row directly if not required to be added.
        'If Not AddNew mode, I am cancelling the Event
        If fbIsAddNewMode = True Then
            e.Row.Delete(False)
        Else
            e.Cancel = True
        End If


        gridBudgetActivity.EventManager.AllEventsEnabled = True
        Exit Sub

PROC_ERR:
        gridBudgetActivity.EndUpdate()
        gridBudgetActivity.EventManager.AllEventsEnabled = True
        gp_ErrHandler(Err.Number, ErrorToString(), "gridBudgetActivity_BeforeRowUpdate", False, True)
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub fp_CalcMarkup()
        Dim sMarkup As String
        Dim svar1 As String
        Dim svar2 As String
        Dim svar3 As String
        Dim sRate As String
        Dim svar123 As String
        Dim sTax As String
        Dim var1 As String

        Try


            With gridBudgetExpense.ActiveRow

                'Get sRate
                sRate = Trim(.Cells("BEUnits").Text) & ""
                ' Blank units count as one.
                If sRate = "" Then sRate = "1"

                'Get BillRate
                sMarkup = Trim(.Cells("BEAmt").Text) & ""
                If sMarkup = "" Then sMarkup = "0" : Exit Sub

                ' A zero or blank amount exits here, before the base is used as a divisor.
                If CDec(sMarkup) = 0 Then Exit Sub

                'Get Tax1
                svar1 = Trim(.Cells("betax1_rate").Text) & ""
                If svar1 = "" Then svar1 = "0"
                'Divide by 100 - svar1
                svar1 = svar1 * 0.01
                svar1 = CDbl(svar1)
                'Get Tax2
                svar2 = Trim(.Cells("betax2_rate").Text) & ""
                If svar2 = "" Then svar2 = "0"
                'Divide by 100 - svar2
                svar2 = svar2 * 0.01
                svar2 = CDbl(svar2)
                'Get Tax3
                svar3 = Trim(.Cells("betax3_rate").Text) & ""
                If svar3 = "" Then svar3 = "0"
                'Divide by 100 - svar3
                svar3 = svar3 * 0.01
                svar3 = CDbl(svar3)

                'Calc together
                svar123 = 1 + svar1 + svar2 + svar3

                'Get total amount
                sTax = .Cells("chgAmount").Value

                'svar123 is the tax multiplier
                If CDbl(sRate) * CDbl(sMarkup) * CDbl(svar123) > CDec(sTax) Then
                    .Cells("chgAmount").Value = CDbl(sRate) * CDbl(sMarkup) * CDbl(svar123)
                    .Cells("BEMarkup").Value = 0
                    Exit Sub
                End If

                'Amount
                var1 = CDbl(sTax) / (CDbl(sRate) * CDbl(sMarkup) * CDbl(svar123))
                var1 = var1 - 1
                var1 = var1 * 100

                'Change sMarkup
                gridBudgetExpense.EventManager.AllEventsEnabled = False

                .Cells("BEMarkup").Value = var1

                gridBudgetExpense.EventManager.AllEventsEnabled = True
            End With

        Catch ex As Exception
            gridBudgetExpense.EventManager.AllEventsEnabled = True
            MessageBox.Show(ex.Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub cmbBudgetID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBudgetID.Leave
        '* Concept  : CHECK WHETHER INVALID DATA ENTERED IN COMBO

        On Error GoTo PROC_ERR

        ' The budget reloads only when the ID has changed since the last load.
        If fs_LastID <> cmbBudgetID.Value Then
            If cmbBudgetID.Rows.Count > 0 Then
                ' If the combo has rows but the typed text matches none of them, the user is
                ' warned and nothing reloads.
                If cmbBudgetID.SelectedRow Is Nothing Then
                    MessageBox.Show("Please enter a valid ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    ' The currency manager is moved to the chosen row before details are loaded,
                    ' so the bound controls follow it.
                    cMgr.Position = cmbBudgetID.SelectedRow.Index
                End If
            End If

            Cursor.Current = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            fp_GetBudgetDetails()
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.Default

        End If
        Exit Sub

PROC_ERR:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudg_cmbBudgetID_LostFocus", False, False)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This one handler serves three combos.
    ''' </summary>
    Private Sub cmbEmpID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFS.KeyDown, cmbEmpID.KeyDown, cmbEFS.KeyDown
        'ALLOWS YOU TO PRESS THE UP/DOWN ARROWS TO MOVE THRU MANAGER HIERARCHY

        gp_ddkeyup(e, sender, True)
    End Sub

    Private Sub cmbFS_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFS.AfterCloseUp
        Dim sSQLString As String
        Dim BlnNewFSAdded As Boolean
        Dim sNewID As String
        Dim dataAdp As Object
        Dim objConn As System.Data.OleDb.OleDbConnection


        On Error Resume Next

        'If User Selected AAdd FS option from the dropdown list then this code will take care of adding new FS on fly without using LoginFS Screen.
        On Error GoTo PROC_ERR
        If Not cmbFS.SelectedRow Is Nothing Then
            ' The first dropdown row is the add-fee-schedule entry, not a real schedule.
            If cmbFS.SelectedRow.Index = 0 Then
                ' With security on, the add is blocked if any one of these three permissions is
                ' zero.
                If gb_SecurityOn And (gi_MainSec(11) = 0 Or gi_FeeScheduleSec(0) = 0 Or gi_FeeScheduleSec(3) = 0) Then
                    MessageBox.Show("You don't have permisssions to add new Service Fee Schedule", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                sSQLString = "Select count(*) from FeeSchedule"

                objConn = Nothing 'reset Connection object before calling gf_executeQueryScalar
                sNewID = gf_ExecuteQueryScalar(sSQLString, objConn)


                ' A new entry is started only when at least one fee schedule already exists.
                ' Otherwise the fee schedule form just opens.
                If sNewID <> "" And sNewID <> "0" Then BlnNewFSAdded = True
                With frmFeeShed.DefInstance
                    .MdiParent = frmMain.DefInstance
                    If .WindowState = FormWindowState.Minimized Then .WindowState = FormWindowState.Normal
                    .Show()
                    .BringToFront()
                    If BlnNewFSAdded = True Then
                        .cmdNewFS_Click()
                    End If
                End With
                Exit Sub
            End If
        End If

        'If Combo text is blank then don't load FSD
        If Trim(cmbFS.Text) = "" Then
            Exit Sub
        End If

        'FILL DATASET FOR WORK GROUP FS AND TASK RATES
        If dsBudget.Tables("FSD") Is Nothing Then
        Else
            ' Clearing the old rows keeps the Fill below from adding this schedule's rows to those
            ' of the previous one.
            dsBudget.Tables("FSD").Clear()
            dvFSD = Nothing
        End If


        'Get only the EGid or the AGid if and only if EGid is not null
        sSQLString = "SELECT FeeScheduleDetail.FSID, FeeScheduleDetail.ActivityID, FeeScheduleDetail.FSBillRate, "
        sSQLString += "FeeScheduleDetail.FSOTMulti, FeeScheduleDetail.EmployeeID, FeeScheduleDetail.FSDirectMulti, "
        sSQLString += "FeeScheduleDetail.EGID, FeeScheduleDetail.AGID, FeeScheduleDetail.FSBRMarkup, FeeScheduleDetail.FSCostRate, "
        sSQLString += "FeeScheduleDetail.FSMinHours, EmployeeGroupDetail.EmployeeID AS EGEmployeeID, "
        sSQLString += "NULL as AGActivityID "
        sSQLString += "FROM FeeScheduleDetail LEFT JOIN EmployeeGroupDetail ON "
        sSQLString += "FeeScheduleDetail.EGID = EmployeeGroupDetail.EGID "
        sSQLString &= "WHERE (((FeeScheduleDetail.FSID)=?))"
        sSQLString += " UNION "

        sSQLString += "SELECT FeeScheduleDetail.FSID, FeeScheduleDetail.ActivityID, FeeScheduleDetail.FSBillRate, "
        sSQLString += "FeeScheduleDetail.FSOTMulti, FeeScheduleDetail.EmployeeID, FeeScheduleDetail.FSDirectMulti, "
        sSQLString += "FeeScheduleDetail.EGID, FeeScheduleDetail.AGID, FeeScheduleDetail.FSBRMarkup, FeeScheduleDetail.FSCostRate, "
        sSQLString += "FeeScheduleDetail.FSMinHours, NULL as EGEmployeeID, "
        sSQLString += "ActivityGroupDetail.ActivityID AS AGActivityID "
        sSQLString += "FROM FeeScheduleDetail LEFT JOIN ActivityGroupDetail ON "
        sSQLString += "FeeScheduleDetail.AGID = ActivityGroupDetail.AGID "
        sSQLString &= "WHERE (((FeeScheduleDetail.FSID)=?));"

        Dim cmdFSD As New System.Data.OleDb.OleDbCommand(sSQLString, cnGlobal)
        ' OLE DB parameters are positional, so the same FSID is added once for each "?", in query
        ' order.
        cmdFSD.Parameters.AddWithValue("?", cmbFS.Text.Trim)
        cmdFSD.Parameters.AddWithValue("?", cmbFS.Text.Trim)
        dataAdp = New System.Data.OleDb.OleDbDataAdapter(cmdFSD)
        dataAdp.Fill(dsBudget, "FSD")
        dvFSD = New DataView(dsBudget.Tables("FSD"))

        dsBudget.Tables("FSD").Dispose()

        Exit Sub

PROC_ERR:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudg_cmbFS_AfterCloseUp", False, False)
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdUpdate_Click()
        '* Concept  : VALIDATES AND SAVES THE DATA IN THE COMBO AND DATAGRID TO THE DATABASE

        Dim SecResult As Integer

        On Error GoTo PROC_ERR

        ' With no budgets there is nothing to save.
        If cmbBudgetID.Rows.Count < 1 Then
            Exit Sub
        End If

        If Not IsNumeric(mskMisc.Text) Or Trim(mskMisc.Text) = "" Then
            SecResult = 0
        Else
            SecResult = CInt(mskMisc.Text)
        End If


        '* GET DATA
        'DATA JUST TYPED INTO GRIDS IS NOT CAPTURED UNLESS CHANGE FOCUS
        Call lp_Summary()

        'Save pending edits in the cMgr
        gp_WriteFocused(Me)
        cMgr.EndCurrentEdit()

        ' Only modified rows start a save: a budget is written where it is added or deleted, and the
        ' lines by their grids, so AcceptChanges below must not meet unsaved lines.
        If dsBudget.HasChanges(DataRowState.Modified) Then

            dAdapterGen.Update(dsBudget.Tables("Budg"))
            dsBudget.AcceptChanges()

            fbIsInAddNewEstimateMode = False

            gp_ShowConfirmMessage("Data Updated Successfully!", True)

            '*
            '* WRITE TO EVENT LOG
            '*
            Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Budget~" & Chr(246) & "~Modify~" & Chr(246) & "~" & cmbBudgetID.Text.Trim)

        End If

        '* FINISHED
        Exit Sub

PROC_ERR:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudg_cmdUpdate_Click", False, True)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbBudgetID_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBudgetID.BeforeDropDown
        ' With no active row, the first row is selected so the list opens on an entry.
        If cmbBudgetID.ActiveRow Is Nothing And cmbBudgetID.Rows.Count > 0 Then cmbBudgetID.SelectedRow = cmbBudgetID.Rows(0)
    End Sub

End Class
