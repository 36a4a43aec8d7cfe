' Runs the timer form's elapsed-time display, permission-driven visibility of rate fields,
' employee selection, and the clear and close actions. CalcLogTime turns the running clock in
' pnlTime into rounded hours and a caption prefix. Choosing or leaving the employee combo loads
' bill and cost rates, applies the fee-schedule check and formatting, and can rebuild the cached
' Project table. The form fields fs_GotFocusText and blnGetDefaultOnce carry state between events.
' On activation, the security check runs first, then the data refresh, and then the default
' project and activity are applied once.
#Region "Imports"
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Bitmap
#End Region

Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form


#Region "Variable Declarations"

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Reads hours from the first two characters of pnlTime and minutes from just after the first
    ''' colon. Minutes become a fraction of an hour, rounded up to the next multiple of
    ''' fdbl_TimeIncr. Example: "01:20:05" with an increment of 0.25 gives 20/60 = 0.333, and
    ''' Int(0.333/0.25) = 1, so 0.25 is not equal and the result rounds up to 2*0.25 = 0.5. Adding 1
    ''' hour and fi_HoursOver24 gives "1.5" in txtTime.
    ''' </summary>
    Public Sub CalcLogTime()
        'this is used for the timer when the running timer is zoomed out
        Dim ds As String
        Dim iHr, iMins, iSecs As Object
        'stores the hours
        iHr = Val(VB.Left(pnlTime.Text, 2))
        Dim iFind As Short
        ' If there is no colon, InStr returns 0 and Mid starts at character 1.
        iFind = InStr(1, pnlTime.Text, ":")
        iMins = Val(Mid(pnlTime.Text, iFind + 1, 2))
        'minutes converted to hours
        iSecs = iMins / 60
        ' A zero increment skips rounding, which avoids dividing by zero; the exact fraction of
        ' minutes is kept.
        If fdbl_TimeIncr = 0.0# Then
            'do nothing
        ElseIf iSecs <> Int(iSecs / fdbl_TimeIncr) * fdbl_TimeIncr Then
            iSecs = (Int(iSecs / fdbl_TimeIncr) + 1) * fdbl_TimeIncr
        Else
            ' The value is already a multiple of the increment, so this leaves it unchanged.
            iSecs = Int(iSecs / fdbl_TimeIncr) * fdbl_TimeIncr
        End If
        ' fi_HoursOver24 adds hours the two-digit hour field cannot carry.
        iHr = iHr + iSecs + fi_HoursOver24

        iHr = Format$(iHr, "####0.##")
        ' From here on, errors are ignored, including any failure of Hour or Minute to parse the
        ' panel text.
        On Error Resume Next
        txtTime.Text = iHr
        ' Pads minutes below 10 with a zero so the prefix reads "1:05", not "1:5"; hours are not
        ' padded.
        If Minute(pnlTime.Text) > 9 Then
            ds = CStr(Hour(pnlTime.Text)) & ":" & CStr(Minute(pnlTime.Text))
        Else
            ds = CStr(Hour(pnlTime.Text)) & ":0" & CStr(Minute(pnlTime.Text))
        End If
        ' The captions are rewritten only when the h:mm text changes, not on every tick within the
        ' same minute.
        If ds <> fs_lasttime Then
            fs_lasttime = ds
            Me.Text = "(" & ds & ") " & Me.gs_formcaption
            'Update main form caption with elapse time.
            If Not gb_NonMdi Then
                objMain.Text = "(" & ds & ") " & Me.gs_formcaption
            End If
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Looks up cmbProj.Text in the cached Project table and copies its contract and budget fields
    ''' into form fields. The Short result is -1 when a row is found (True converts to -1) and 0
    ''' otherwise. Blank text leaves the fields from the previous lookup in place.
    ''' </summary>
    Private Function ff_ProjectSearch() As Short
        Dim ProjRow() As DataRow

        ff_ProjectSearch = 0
        If Trim(cmbProj.Text) = "" Then
        Else
            ' Single quotes are doubled so the project ID stays one string literal inside the
            ' DataTable filter.
            ProjRow = f_dsCommon.Tables("Project").Select("ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "'")
            If ProjRow.Length > 0 Then
                fs_LastTotProjID = cmbProj.Text & ""
                fs_CurrProjName = ProjRow(0)("ProjectName") & ""
                fs_CurrProjFS = gf_GetCorrectFSID(Trim(ProjRow(0)("PROJECTID") & ""))
                fs_budgetID = ProjRow(0)("BudgetID") & ""
                fs_CurrProjectConType = ProjRow(0)("ProjectConType") & ""
                fb_ACrateSwitch = CBool(ProjRow(0)("ACRateSwitch"))
                fb_StopatLimit = CBool(ProjRow(0)("StopatLimit"))
                fb_Use_AcfromBudgetOnly = CBool(ProjRow(0)("Use_AcfromBudgetOnly"))
                fs_CurrProjectConAmt = ProjRow(0)("ProjectConAmt") & ""
                ' Empty amounts become "0" so the CDbl calls in the budget check below do not
                ' fail.
                If fs_CurrProjectConAmt = "" Then fs_CurrProjectConAmt = "0"
                fs_CurrCalc_TotalLaborBillAmtWOExtra = ProjRow(0)("Calc_TotalLaborBillAmtWOExtra") & ""
                If fs_CurrCalc_TotalLaborBillAmtWOExtra = "" Then fs_CurrCalc_TotalLaborBillAmtWOExtra = "0"
                fs_CurrCalc_TotNonReimbExpCost = ProjRow(0)("Calc_TotNonReimbExpCost") & ""

                If fs_CurrCalc_TotNonReimbExpCost = "" Then fs_CurrCalc_TotNonReimbExpCost = "0"

                ff_ProjectSearch = True
            Else
                ff_ProjectSearch = False
            End If
        End If
        ' This check runs even when the text was blank or not found, using whatever values remain
        ' in the fields. Example: contract 1000, labor 900 and expenses 150 give 1050 > 1000; with
        ' StopatLimit set and Extra unchecked, the project is cleared. Contract types are compared
        ' in upper case.
        If (UCase(fs_CurrProjectConType) = "FIXED" Or UCase(fs_CurrProjectConType) = "HOURLY NOT TO EXCEED" Or UCase(fs_CurrProjectConType) = "PERCENTAGE" Or UCase(fs_CurrProjectConType) = "RECURRING WITH A CAP") AndAlso (fb_StopatLimit = True And CDbl(fs_CurrProjectConAmt) < CDbl(fs_CurrCalc_TotalLaborBillAmtWOExtra) + CDbl(fs_CurrCalc_TotNonReimbExpCost) And chkExtra.CheckState = System.Windows.Forms.CheckState.Unchecked) Then
            cmbProj.Text = ""
            MessageBox.Show("This Project has exceeded the budget. Settings for this project prevent additional time entries", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProj.Focus()
        End If

    End Function

    ''' <summary>
    ''' Applies timer and time-entry permission arrays to the controls. A value of "0" in
    ''' gi_TimerSec(0) closes the form, which is why the Activated handler checks IsDisposed after
    ''' this call. Any value other than "0" or "1" leaves the controls as they are at this step.
    ''' </summary>
    Private Sub fp_securityCheck_Timer()
        Select Case gi_TimerSec(0)

            Case Is = "1"
                cmbEmp.Enabled = True
                ' Runs the Leave logic directly so rates and projects load for the current
                ' employee; Leave returns at once if the text has not changed since Enter.
                Call cmbEmp_Leave(cmbEmp, New System.EventArgs())
                mskBR.Visible = True
                lblBR.Visible = True
                chkBill.Enabled = True

                mskCR.Visible = True
                lblCR.Visible = True

            Case Is = "0"
                MsgBox("You do not have proper permission to use BillQuick Timer.", MsgBoxStyle.Exclamation, "Warning")
                Me.Close()
                Exit Sub
            Case Else
                'its a NULL value so we assume that it has full access

        End Select


        'Hide Budget Rate for user
        If gi_TimeEntrySec(15) <> "1" Then
            mskBR.Visible = False
            lblBR.Visible = False

            mskCR.Visible = False
            lblCR.Visible = False

            lblShowAmount.Visible = False
        Else
            mskBR.Visible = True
            lblBR.Visible = True

            mskCR.Visible = True
            lblCR.Visible = True
            lblShowAmount.Visible = True
        End If


        ' Enabling chkBill depends on gi_TimerSec(4), which overrides the enable in the case "1"
        ' branch.
        Select Case gi_TimerSec(4)

            Case Is = "1"
                chkBill.Enabled = True
            Case Else
                chkBill.Enabled = False

        End Select

        Select Case gi_TimeEntrySec(17)
            Case Is = "1"
                txtDesc.ReadOnly = False
            Case Else
                txtDesc.ReadOnly = True
        End Select

        ' Any nonzero value enables the memo toolbar tool.
        If gi_TimeEntrySec(14) = 0 Then
            TB.Tools("kShowMemo").SharedProps.Enabled = False
        Else
            TB.Tools("kShowMemo").SharedProps.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Empty boxes are filled with 0 so Format and CDbl have a number to work on. Rates are shown
    ''' as currency in the current culture, and taxes with two decimals and grouping, e.g. "1234.5"
    ''' becomes "1,234.50".
    ''' </summary>
    Private Sub fp_DisplayFormat()
        If mskBR.Text = "" Then
            mskBR.Text = 0
        End If
        If mskCR.Text = "" Then
            mskCR.Text = 0
        End If
        If mskTax1.Text = "" Then
            mskTax1.Text = 0
        End If
        If mskTax2.Text = "" Then
            mskTax2.Text = 0
        End If
        If mskTax3.Text = "" Then
            mskTax3.Text = 0
        End If
        mskBR.Text = Format(mskBR.Text, "Currency")
        mskCR.Text = Format(mskCR.Text, "Currency")
        mskTax1.Text = Format(CDbl(mskTax1.Text), "##,##0.00")
        mskTax2.Text = Format(CDbl(mskTax2.Text), "##,##0.00")
        mskTax3.Text = Format(CDbl(mskTax3.Text), "##,##0.00")
    End Sub
    ''' <summary>
    ''' Runs on every activation. The default project and activity are copied in only on the first
    ''' activation, guarded by blnGetDefaultOnce, and the project is applied before the activity.
    ''' </summary>
    Private Sub frmTimer_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error GoTo RTNERR
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If gb_SecurityOn Then
            fp_securityCheck_Timer()
            ' The security check may have closed the form, so nothing further runs on a disposed
            ' form.
            If Me.IsDisposed Then Exit Sub
        End If
        fp_AutoRefreshData()

        If blnGetDefaultOnce = False Then
            blnGetDefaultOnce = True
            If chkDefaultProj.Checked Then
                cmbProj.Text = cmbDefaultProj.Text
                ' Runs the project leave logic for the default value as if the user had left the
                ' combo.
                lp_ProjectLeaveEvent()
            End If
            If chkDefaultAC.Checked Then
                cmbAC.Text = cmbDefaultAC.Text
                lp_ActivityLeaveEvent()
            End If
            lp_NoTaxValue()
        End If

        Exit Sub
RTNERR:
        gp_ErrHandler(Err.Number, Err.Description, "frmTimer_form_Activate", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' When checked, hides the toolbar and collapses the form to a small fixed height, taller at
    ''' 120 DPI. When unchecked, it restores 534 at 120 DPI and resets the memo caption to "Show
    ''' &amp;Memo"; otherwise it uses 566 if the memo is shown and 442 if not. Errors, such as a
    ''' missing image file, do not stop the resize.
    ''' </summary>
    Private Sub chkShrink_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShrink.CheckedChanged
        On Error Resume Next
        Select Case chkShrink.CheckState

            Case System.Windows.Forms.CheckState.Checked
                TB.Visible = False
                If gi_CurrentDpi = 120 Then
                    Me.Height = 108
                Else
                    Me.Height = 116
                End If
                ToolTip1.SetToolTip(chkShrink, "Click to Expand")
                fp_SetShrinkImage(AppPath & "\Misc\bottom.gif")
                System.Windows.Forms.Application.DoEvents()

            Case System.Windows.Forms.CheckState.Unchecked
                TB.Visible = True
                If gi_CurrentDpi = 120 Then
                    'increase the height for larger font
                    Me.Height = 534
                    TB.Tools("kShowMemo").SharedProps.Caption = "Show &Memo"
                ElseIf TB.Tools("kShowMemo").SharedProps.Caption = "Hide &Memo" Then
                    Me.Height = 566
                Else
                    Me.Height = 442
                End If

                ToolTip1.SetToolTip(chkShrink, "Click to Shrink")
                fp_SetShrinkImage(AppPath & "\Misc\top.gif")
                System.Windows.Forms.Application.DoEvents()
            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Copies the file image into a new Bitmap so the file is released when the Using block ends.
    ''' The previous image is disposed only after the new one is assigned, so the check box always
    ''' holds a live image.
    ''' </summary>
    Private Sub fp_SetShrinkImage(ByVal ls_File As String)
        Dim lo_Old As System.Drawing.Image = chkShrink.Image
        Dim lo_New As System.Drawing.Image
        Using lo_File As System.Drawing.Image = System.Drawing.Image.FromFile(ls_File)
            lo_New = New System.Drawing.Bitmap(lo_File)
        End Using
        chkShrink.Image = lo_New
        If lo_Old IsNot Nothing Then lo_Old.Dispose()
    End Sub
    ''' <summary>
    ''' Row index 0 is the "_Add New ..." placeholder; choosing it opens the employee form in
    ''' new-record mode unless Alt is held or permission is lacking. The selection is then cleared.
    ''' Otherwise, bill and cost rates load from the selected row, using the overtime columns when
    ''' chkOT is checked. The fee-schedule check and formatting follow. Every Exit Sub inside Try
    ''' still passes through Finally, which resets the cursor.
    ''' </summary>
    Private Sub cmbEmp_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp.AfterCloseUp
        Dim cmbBox As Infragistics.Win.UltraWinGrid.UltraCombo
        Dim ls_ComboName As String
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            cmbBox = eventSender
            ls_ComboName = cmbBox.Name
            If cmbBox.SelectedRow IsNot Nothing Then
                If cmbBox.SelectedRow.Index = 0 Then

                    If Control.ModifierKeys = Keys.Alt Then Exit Sub
                    ' With security on, any one of the three permission flags being 0 blocks
                    ' adding an employee.
                    If gb_SecurityOn And (gi_MainSec(9) = 0 Or gi_EmployeeSec(0) = 0 Or gi_EmployeeSec(3) = 0) Then
                        MessageBox.Show("You don't have permission to add a new " & gs_Employee_CusLabels(0), "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        cmbBox.SelectedRow = Nothing
                        Exit Sub
                    Else
                        Select Case ls_ComboName
                            Case "cmbEmp"
                                With frmEmp.DefInstance
                                    .MdiParent = frmMain.DefInstance
                                    If .WindowState = FormWindowState.Minimized Then
                                        .WindowState = FormWindowState.Normal
                                    End If
                                    .Show()
                                    .BringToFront()
                                    .cmdNew_Click()
                                End With
                        End Select
                        cmbBox.SelectedRow = Nothing
                    End If
                End If
            End If

            If cmbEmp.SelectedRow Is Nothing Then Exit Sub
            If cmbEmp.ActiveRow Is Nothing Then Exit Sub
            If cmbEmp.Text = "" Then Exit Sub
            ' Only the rate boxes and the amount label are toggled here, not lblBR or lblCR.
            If gi_TimeEntrySec(15) = 0 Then
                mskBR.Visible = False
                mskCR.Visible = False
                lblShowAmount.Visible = False
            Else
                mskBR.Visible = True
                mskCR.Visible = True
                lblShowAmount.Visible = True
            End If
            If chkOT.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                fs_BillRateFromEmp = cmbEmp.ActiveRow.Cells("EmpBillRate").Text.Trim & ""
                fs_CostRateFromEmp = cmbEmp.ActiveRow.Cells("EmpCostRate").Text.Trim & ""
                mskBR.Text = fs_BillRateFromEmp
                mskCR.Text = fs_CostRateFromEmp
            Else
                fs_BillRateFromEmp = cmbEmp.ActiveRow.Cells("EmpOTBillRate").Text.Trim & ""
                fs_CostRateFromEmp = cmbEmp.ActiveRow.Cells("EmpOTCostRate").Text.Trim & ""
                mskBR.Text = fs_BillRateFromEmp
                mskCR.Text = fs_CostRateFromEmp
            End If
            ' The fee-schedule check runs after the employee rates are placed in the boxes.
            fp_CheckForFeeSchedule()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            fp_DisplayFormat()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Stores the trimmed text so Leave can tell whether the employee actually changed.
    ''' </summary>
    Private Sub cmbEmp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp.Enter
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        fs_GotFocusText = Trim(cmbEmp.Text) & ""
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmp.KeyDown
        gp_ddkeyup(e, cmbEmp, True)
    End Sub

    ''' <summary>
    ''' Does nothing if the text is unchanged since Enter. Otherwise it looks the employee up in the
    ''' cached emp table, loading rates when found or restoring the previous text when not. If an
    ''' employee is set and no project is chosen, it reloads the Project table with an
    ''' allowed-projects filter and puts the "_Add New ..." row first.
    ''' </summary>
    Private Sub cmbEmp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp.Leave
        Dim sql As String
        Dim empRow() As DataRow
        Dim ProjRow As DataRow
        Dim oCmd As System.Data.OleDb.OleDbCommand

        On Error GoTo Error_Renamed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If Trim(cmbEmp.Text) = fs_GotFocusText Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        cmbEmp.Text = Trim(cmbEmp.Text)

        empRow = f_dsCommon.Tables("emp").Select("EmployeeID = '" & Replace(cmbEmp.Text, "'", "''") & "'")

        If empRow.Length > 0 Then
            fs_CurrEmpBillRate = empRow(0)("EmpBillRate") & ""
            fs_CurrEmpCostRate = empRow(0)("EmpCostRate") & ""
            mskBR.Text = fs_CurrEmpBillRate
            mskCR.Text = fs_CurrEmpCostRate
            fp_CheckForFeeSchedule()
        Else
            cmbEmp.Text = Trim(fs_GotFocusText)
        End If
        fp_DisplayFormat()

        ' The project list is rebuilt only when no project is chosen, so an existing choice is
        ' kept.
        If ("" & cmbEmp.Text <> "") And ("" & cmbProj.Text = "") Then
            If f_dsCommon.Tables("Project") IsNot Nothing Then
                f_dsCommon.Tables("Project").Clear()
            End If
            ' sql starts unset and is treated as empty in the first concatenation. This branch
            ' lists only projects linked to the logged-in user ID in EmployeeControl.
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True And UCase(gs_UserID) <> "SUPERVISOR" Then
                'use first set of SQLs
                sql = sql + " AND Project.ProjectID IN "
                sql = sql & " (SELECT ControlID FROM EmployeeControl WHERE ControlType=1 AND EmployeeID = '" & Replace(gs_UserID & "", "'", "''") & "') "
                sql = sql & " ORDER BY ProjectID;"
            Else
                'use second set of SQLs
                sql = sql & " AND (((Project.ProjectID) Not In "
                sql = sql & "(SELECT DISTINCT  ProjectControl.ProjectID FROM ProjectControl "
                sql = sql & "WHERE (((ProjectControl.ProjectID) Not In(SELECT  ProjectControl.ProjectID "
                sql = sql & "FROM ProjectControl WHERE ControlTYpe = 1 AND ControlID = '" & Replace(cmbEmp.Text & "", "'", "''") & "')) "
                sql = sql & "AND ((ProjectControl.ControlType)=1))))) ORDER BY Project.ProjectID;"
            End If

            ' Excludes projects with Completed, Inactive, Hold or Main status; the access filter
            ' appended next begins with AND so it chains onto this clause.
            fs_Where(3) = "WHERE  (ProjectStatus <> 'Completed' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Hold' and ProjectStatus <> 'Main') "
            fs_Where(3) &= sql
            sql = fs_Select(3) & fs_From(3) & fs_Where(3)

            f_daCommon.SelectCommand.CommandText = sql
            gp_cnGlobal(True)

            oCmd = New System.Data.OleDb.OleDbCommand
            With oCmd
                .Connection = cnGlobal
                ' The timeout comes from a registry setting, with "90" seconds as the default.
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = sql
            End With
            f_daCommon.SelectCommand = oCmd
            f_dsCommon.Tables("Project").Clear()
            ProjRow = f_dsCommon.Tables("Project").NewRow
            f_daCommon.Fill(f_dsCommon, "Project")
            ProjRow = f_dsCommon.Tables("Project").NewRow
            ' The placeholder goes in at index 0 after the fill, which is the row the AfterCloseUp
            ' handlers treat as "add new".
            ProjRow("ProjectID") = "_Add New ..."
            f_dsCommon.Tables("Project").Rows.InsertAt(ProjRow, 0)
            gp_SetFirstRowStyle(cmbProj, 0, "_Add New ...")
            cmbProj.Enabled = True
            oCmd = Nothing
        End If
        ' If the placeholder text is left in the combo, it is cleared so it is not taken as an
        ' employee ID.
        If cmbEmp.Text.ToLower.Trim = "_add new ..." Then
            cmbEmp.Text = ""
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

Error_Renamed:
        gp_ErrHandler(Err.Number, Err.Description, "frmTimer_cmbEmp_LostFocus", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub cmbEmp_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEmp.Validating
        Dim Cancel As Boolean = e.Cancel
        e.Cancel = Cancel
    End Sub

#Region "Subs"
    ''' <summary>
    ''' Stops the timer first, then resets the clock, hours and memo. When lb_Clear is False, the
    ''' Bill, Extra and OT check boxes keep their states.
    ''' </summary>
    Private Sub cmdClear_Click(Optional ByVal lb_Clear As Boolean = True)
        Dim ls_Version As String

        cmdStop_Click()
        pnlTime.Text = "00:00:00"
        txtTime.Text = ""
        txtMemo.Text = ""
        If lb_Clear Then
            chkBill.CheckState = System.Windows.Forms.CheckState.Checked

            chkExtra.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkOT.CheckState = System.Windows.Forms.CheckState.Unchecked

        End If


        ' Errors from here on, such as failing to read the file version, do not prevent focus from
        ' moving to the project combo.
        On Error Resume Next
        Me.Text = Trim(cmbProj.Text) & " " & Trim(txtName.Text)
        ls_Version = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        ' Puts the main window caption back to the product name and file version, dropping the
        ' elapsed-time prefix.
        frmMain.DefInstance.Text = "  BillQuick 2008      -      Version: " & ls_Version

        cmbProj.Focus()
    End Sub

    Private Sub cmdClose_Click()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim X As frmTimer
        Dim hWndForm As IntPtr
        Dim ls_Version As String
        Dim lb_OtherTimer As Boolean = False

        ' Compares window handles and form names to detect another open timer form with the same
        ' Name.
        For Each X In Forms
            hWndForm = Me.Handle
            If hWndForm.ToInt32 <> X.Handle.ToInt32 And Me.Name = X.Name Then
                lb_OtherTimer = True
            End If
        Next
        ' The main caption is reset only when no other timer remains, since another running timer
        ' also writes its time there.
        If Not lb_OtherTimer Then
            'close timer 
            ls_Version = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
            objMain.Text = "  BillQuick 2008      -      Version: " & ls_Version
        End If

        Me.Close()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


#End Region
End Class
