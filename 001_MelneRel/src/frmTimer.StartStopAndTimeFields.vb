' Runs a stopwatch-style time entry form: starting, stopping and logging a timed entry, the
' once-a-second display update, and the input handling for its time, rate and beep fields.
' cmdStart_Click stores the displayed time in gv_TimerStart and the clock in gv_ClockStart, then
' enables Timer1. Each Timer1_Tick rebuilds the display from those two values rather than counting
' ticks, so the shown time follows the wall clock. cmdStop_Click only disables the timer and
' resets the toolbar, and cmdLog_Click calls it before fp_LogTime so the elapsed time is frozen
' when it is logged. When chkRem is checked, both the tick and the closing handler call
' fp_AutoSave, and the closing handler then keeps or deletes the per-user registry entry for this
' form.
Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

#Region "Event"
    ''' <summary>
    ''' All three combo boxes must be filled before anything is stopped or logged; if one is blank,
    ''' the message is shown and the timer keeps running.
    ''' </summary>
    Public Sub cmdLog_Click()
        On Error GoTo ErrorHandler
        If cmbProj.Text.Trim = "" Or cmbEmp.Text.Trim = "" Or cmbAC.Text.Trim = "" Then
            MessageBox.Show(gs_Employee_CusLabels(0) & " ID ," & gs_ActivityCode_CusLabels(0) & " ID ," & gs_Project_CusLabels(0) & " ID are " & vbLf & "required to record a " & gs_TimeEntry_CusLabels(0) & ".", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Stopping first disables Timer1, so the elapsed time cannot change while fp_LogTime
        ' records it.
        cmdStop_Click()
        fp_LogTime()

        ' After each log, the font list tool on the spelling toolbar is set back to gs_MemoFont.
        CType(TBSpell.Toolbars(0).Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Value = gs_MemoFont 'sets the values to the default

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorHandler:
        ' The wait cursor is reset here because the normal reset at the end was skipped.
        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmTimer_cmdLog_Click", False, True)
        Cursor.Current = Cursors.Default
    End Sub
    Friend Sub cmdStart_Click()

        On Error GoTo ErrorHandler
        pnlTime.BringToFront()
        pnlTime.Focus()

        ' The picker's visibility is saved so the refusal path below can restore it.
        Dim lb_DateVisible As Boolean = dtpDate.Visible
        dtpDate.Visible = False

        'Enable and disable the toolbar
        TB.Tools("kLog").SharedProps.Enabled = fbAllowLog
        TB.Tools("kStart").SharedProps.Enabled = False
        TB.Tools("kStop").SharedProps.Enabled = True
        TB.Tools("kClear").SharedProps.Enabled = False


        Dim ls_SQLString As String
        Dim li_PrevValue As Int16
        Dim conCommon As OleDb.OleDbConnection
        ' The project check runs only when a project is chosen. Single quotes in the ID are
        ' doubled before the ID is put into the SQL text.
        If Trim(cmbProj.Text.Trim) <> "" Then
            ls_SQLString = "SELECT (PreventTEEL) FROM Project "
            ls_SQLString = ls_SQLString & "WHERE ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "'"
            li_PrevValue = gf_ExecuteQueryScalar(ls_SQLString, conCommon)
            ' PreventTEEL is read as -1 when true. In that case starting is refused and the toolbar
            ' and date picker are restored.
            If li_PrevValue = -1 Then
                MessageBox.Show(" You cannot record time on this project" & vbNewLine & " because its Prevent Time Entry Status is True", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TB.Tools("kStart").SharedProps.Enabled = True
                TB.Tools("kStop").SharedProps.Enabled = False
                TB.Tools("kClear").SharedProps.Enabled = True
                dtpDate.Visible = lb_DateVisible
                Exit Sub
            End If
        End If

        Dim li_Answer As Int16
        ' -1 means the question has not been asked yet. It is asked at most once per start, and
        ' the answer is reused for every other running timer.
        li_Answer = -1


        Dim obj_Timer As frmTimer
        For Each obj_Timer In Forms

            ' This matches other open instances of this form (same Name, different window handle)
            ' whose Timer1 is running.
            If Me.Handle.ToInt32() <> obj_Timer.Handle.ToInt32() And Me.Name = obj_Timer.Name And obj_Timer.Timer1.Enabled Then
                If Not fb_MessageOff Then
                    If li_Answer = -1 Then
                        li_Answer = MessageBox.Show("Would you like to Stop all other Timers?", "Question?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    End If
                End If
                ' 6 is the Yes result. When fb_MessageOff is set, no question is asked, so
                ' li_Answer stays -1 and the loop ends at the first running timer without stopping
                ' any. A No answer also ends the loop there.
                If li_Answer = 6 Then
                    obj_Timer.cmdStop_Click()
                Else
                    Exit For
                End If
            End If
        Next

        ' The displayed "HH:MM:SS" becomes the base that Timer1_Tick adds elapsed seconds to, so a
        ' restart after a stop resumes from what is shown.
        gv_TimerStart = pnlTime.Text.Trim
        ' Only the first start sets the label. Taking Now.ToString from its first space onward
        ' drops the date part and keeps the time.
        If Me.StartTimeLabel.Text.Length = 0 Then
            Me.StartTimeLabel.Text = "Start Time : " & Now.ToString.Substring(Now.ToString().IndexOf(" "))
        End If
        gv_ClockStart = Now
        fp_AutoSave()
        ' One tick per second matches the seconds shown in the display.
        Me.Timer1.Interval = 1000

        Me.Timer1.Enabled = True
        Application.DoEvents()

        Exit Sub
ErrorHandler:
        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmTimer_cmdStart_Click", False, True)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This handler has no error handler. pnlTime keeps its text, so the next cmdStart_Click
    ''' continues from the stopped value.
    ''' </summary>
    Friend Sub cmdStop_Click()

        'Enable and disable the toolbar
        TB.Tools("kLog").SharedProps.Enabled = fbAllowLog
        TB.Tools("kStart").SharedProps.Enabled = True
        TB.Tools("kStop").SharedProps.Enabled = False
        TB.Tools("kClear").SharedProps.Enabled = True
        Me.Timer1.Enabled = False


        fp_UpdateTimerControl("")
        Application.DoEvents()
    End Sub

    Private Sub frmTimer_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        ' A blank box becomes 0 so the numeric comparison below can run. Any nonzero adjusted time
        ' triggers the prompt, with No as the default button, and No cancels the close.
        If Trim(Me.txtTime.Text) = "" Then Me.txtTime.Text = "0"

        Dim msg As String
        Dim response As Short
        If Me.txtTime.Text > 0 Then
            msg = "You have not logged your time. Are you" & vbNewLine
            msg = msg & "sure you want to exit?" & vbNewLine & vbNewLine
            response = MessageBox.Show(msg, "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If response = MsgBoxResult.No Then
                ' Cancel the Close.
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Window position and size are saved only when the form is neither minimized nor maximized
        ' and chkShrink is unchecked.
        If Me.WindowState = FormWindowState.Normal And Me.chkShrink.CheckState = CheckState.Unchecked Then
            Call gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            Call gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            Call gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            Call gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            Call gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        End If

        Dim Key As String
        If Me.Visible Then
            On Error Resume Next
            ' If chkRem is checked and the display is nonzero, the state is autosaved and
            ' LastUpdate is stamped one minute in the past. Otherwise the user's subkey for this
            ' form's handle is deleted, and Resume Next keeps a missing subkey from stopping the
            ' close.
            If Me.chkRem.CheckState = CheckState.Checked And pnlTime.Text <> "00:00:00" Then
                fp_AutoSave()
                Call gp_SetRegistryPrefs("frmTimer\" & gs_UserID & "\" & fs_handle, "LastUpdate", CStr(DateAdd(DateInterval.Minute, -1, Now)))
            Else
                'remove all references
                Key = "software\BQE\BQ90\frmTimer\" & gs_UserID & "\" & fs_handle
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(Key)
            End If

            Call gf_SaveRegSetting("BQ90", Me.Name, "chkShowVendors", Me.chkShowVendors.CheckState)
        End If
        ' The form's data sets, adapters and time entry commands are released once the close is
        ' going ahead.
        f_dsCommon.Dispose()
        f_daCommon.Dispose()

        f_daTimeEntry.Dispose()
        f_dsTimeEntry.Dispose()

        f_TEDelCmd.Dispose()
        f_TEInsertCmd.Dispose()
        f_TESelectCmd.Dispose()
        f_TEUpdateCmd.Dispose()

        Dim ls_Version As String 'Sets ls_Version to the FileVersion within the executing assembly
        ls_Version = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        ' The main window caption is rebuilt from the file version of the executing assembly.
        frmMain.DefInstance.Text = "  BillQuick 2008      -      Version: " & ls_Version   'Reset the text of the form upon close
        fp_UpdateTimerControl("C")

        Exit Sub

ErrorRoutine:
        Dim lmsg_Err As String
        lmsg_Err = ErrorToString()
        Call gp_ErrHandler(Err.Number, lmsg_Err, "frmTimer_form_Unload", False, True)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mskBR_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskBR.Enter
        ' This selects from the current selection start to the end, which is the whole text when
        ' the caret is at the start.
        Me.mskBR.SelectionLength = Len(Me.mskBR.Text)
    End Sub

    Private Sub mskCR_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCR.Enter
        Me.mskCR.SelectionLength = Len(Me.mskCR.Text)
    End Sub

    ''' <summary>
    ''' Worked example: gv_TimerStart "01:30:15" with 50 seconds elapsed gives 15+1800+3600+50 =
    ''' 5465 seconds. That is 5 seconds, then 91 minutes, which is 31 minutes and 1 hour, so the
    ''' display shows "01:31:05".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        Dim li_Min As Object
        Dim li_Car As Object
        Dim li_Hou As Object

        Dim li_now As Object
        Dim li_Cnt As Object
        Dim li_View As Object
        Dim li_CarOld As Object
        Dim li_HouOld As Object
        Dim ls_Date As Object

        Dim li_TimeCol As Object
        Dim li_Pos As Short

        Dim li_Testvalue As Object
        li_Car = 0
        li_Min = 0
        li_Hou = 0

        ' gv_TimerStart is read as HH:MM:SS: the first two characters are hours, the two after the
        ' first colon are minutes, and the last two are seconds.
        li_TimeCol = Val(Microsoft.VisualBasic.Left(gv_TimerStart, 2))

        li_Pos = InStr(1, gv_TimerStart, ":")
        li_Cnt = Val(Mid(gv_TimerStart, li_Pos + 1, 2))

        li_Testvalue = Val(Microsoft.VisualBasic.Right(gv_TimerStart, 2))

        li_Testvalue = li_Testvalue + (60 * li_Cnt) + (3600 * li_TimeCol)

        ls_Date = Now
        ' Seconds since gv_ClockStart are added to the base, so a late tick still lands on the
        ' right time.
        li_now = DateDiff(DateInterval.Second, CDate(gv_ClockStart), CDate(ls_Date))
        li_now = li_now + li_Testvalue
        li_Car = li_now Mod 60
        ' li_CarOld and li_HouOld start as Nothing, which late-bound arithmetic treats as zero.
        li_CarOld = li_CarOld + (li_now - li_Car) / 60
        li_Min = li_CarOld Mod 60
        li_HouOld = li_HouOld + (li_CarOld - li_Min) / 60
        li_Hou = li_HouOld
        ' Each part under 10 gets a leading zero. Hours are not wrapped, so 100 hours or more
        ' simply shows more digits.
        If Val(li_Hou) < 10 Then
            li_Hou = "0" & li_Hou
        End If

        If Val(li_Min) < 10 Then
            li_Min = "0" & li_Min
        End If

        If Val(li_Car) < 10 Then
            li_Car = "0" & li_Car
        End If

        li_View = li_Hou & ":" & li_Min & ":" & li_Car

        If Me.chkRem.CheckState = CheckState.Checked Then
            ' Autosave runs on ticks whose seconds are 0, 20 or 40, up to three times a minute.
            ' The test for 0 is already covered by the Mod 20 test.
            If Val(li_Car) = 0 Or (Val(li_Car) Mod 20) = 0 Then
                fp_AutoSave()
            End If
        End If
        pnlTime.Text = li_View
        'added on 13-may-2013 calculates log time , user do not need to wait for a minute to save the change
        CalcLogTime()
        ' From here on, errors are skipped, so a failed conversion in the beep check or the label
        ' update does not interrupt the timer.
        On Error Resume Next

        If Trim(txtBeep.Text) <> "" Then
            ' Only hours and minutes are compared with ld_Beepvalue. Once the threshold is
            ' reached, the sound plays on every tick while the text stays red, and cmdReset is
            ' shown.
            If Convert.ToDouble(gf_ConvertTimeInToDecimal(li_Hou & ":" & li_Min, 2)) >= ld_Beepvalue Then
                System.Media.SystemSounds.Asterisk.Play()
                txtBeep.ForeColor = Color.Red
                cmdReset.Visible = True
            Else
                txtBeep.ForeColor = SystemColors.WindowText
            End If

        Else
            txtBeep.ForeColor = SystemColors.WindowText
        End If
        fp_UpdateShowLabel()
    End Sub

    Private Sub txtBeep_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeep.Leave
        On Error Resume Next
        If Trim(txtBeep.Text) = "" Then Me.txtBeep.Text = ""
        ' Zero or negative values are cleared. For an empty box the comparison and CDbl fail, and
        ' Resume Next skips them, so ld_Beepvalue keeps its old value; Timer1_Tick ignores it
        ' because it checks for a blank box first.
        If txtBeep.Text <= 0 Then Me.txtBeep.Text = ""
        ld_Beepvalue = CDbl(txtBeep.Text)

    End Sub

    Private Sub txtDesc_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.Enter
        txtDesc.SelectionLength = Len(txtDesc.Text)
    End Sub

    Private Sub txtName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.TextChanged
        ' The caption is the project ID plus the name, and it is copied to gs_formcaption.
        Me.Text = Trim(Me.cmbProj.Text) & " " & Trim(Me.txtName.Text)
        gs_formcaption = Me.Text
    End Sub

    Private Sub txttime_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTime.Enter
        txtTime.SelectionLength = Len(txtTime.Text)
    End Sub

    Private Sub txttime_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTime.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' gp_DoNumKeyPress sets KeyAscii to 0 to reject a key, and the rejection is applied
        ' through Handled. Any other change it makes to KeyAscii is not written back to the key.
        gp_DoNumKeyPress(txtTime, KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txttime_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTime.Leave
        On Error Resume Next
        If Trim(Me.txtTime.Text) = "" Then Me.txtTime.Text = "0"
        If Me.txtTime.Text = 0 Then Me.txtTime.Text = "0"

        ' Error 13 is a type mismatch, raised above when the text cannot be compared as a number.
        If Err.Number = 13 Then
            MsgBox("Invalid number in Adjusted Tine text box.", MsgBoxStyle.Exclamation, "Warning")
            txtTime.Text = "0"
        End If


        Dim li_time As String ' Stores the entered time as string
        li_time = txtTime.Text

        Dim fdbl_decimals As Object
        Dim fdbl_MinutesOnly As Object


        ' The whole hours go into fdbl_decimals and the fractional hours into fdbl_MinutesOnly.
        fdbl_decimals = Int(CDbl(li_time))
        fdbl_MinutesOnly = CDbl(li_time) - Int(CDbl(li_time))

        If fdbl_MinutesOnly = 0 Then
            'No minutes to convert, bypass the rest of this routine.
        Else
            ' With no increment the value is kept as typed. With an increment of about a minute
            ' (1/60 hour is about 0.0167) or less, it is only formatted to two decimals.
            If fdbl_TimeIncr = 0 Then
                fdbl_decimals = li_time
            ElseIf fdbl_TimeIncr <= 0.017 Then
                fdbl_decimals = Format(li_time, "####0.##")
            Else

                ' The fraction rounds up to the next multiple of fdbl_TimeIncr unless it is within
                ' 0.009 of the lower one. With an increment of 0.25, 1.3 becomes 1.5 and 1.255
                ' becomes 1.25.
                If System.Math.Abs(CDbl(fdbl_MinutesOnly) - Int(CDbl(fdbl_MinutesOnly) / fdbl_TimeIncr) * fdbl_TimeIncr) > 0.009 Then
                    fdbl_MinutesOnly = (Int(CDbl(fdbl_MinutesOnly) / fdbl_TimeIncr) + 1) * fdbl_TimeIncr
                Else
                    fdbl_MinutesOnly = Int(CDbl(fdbl_MinutesOnly) / fdbl_TimeIncr) * fdbl_TimeIncr

                End If

                fdbl_decimals = CDbl(fdbl_decimals) + CDbl(fdbl_MinutesOnly)

            End If
        End If
        ' Every path ends with rounding to two decimals before the text is written back.
        fdbl_decimals = System.Math.Round(fdbl_decimals, 2)
        txtTime.Text = CStr(fdbl_decimals)

    End Sub

    Private Sub cmbEmp_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp.InitializeLayout

        With e.Layout.Bands(0)
            ' Five columns get fixed positions, captions and widths, and IsSub is shown as a
            ' checkbox.
            .Columns("EmployeeID").Header.VisiblePosition = 0
            .Columns("EmployeeID").Header.Caption = "ID"
            .Columns("EmployeeID").Width = 100
            .Columns("EmpFName").Header.VisiblePosition = 2
            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpFName").Width = 100
            .Columns("EmpLName").Header.VisiblePosition = 1
            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("EmpLName").Width = 100
            .Columns("EmpTitle").Header.VisiblePosition = 3
            .Columns("EmpTitle").Header.Caption = "Title"
            .Columns("EmpTitle").Width = 100
            .Columns("IsSub").Header.VisiblePosition = 3
            .Columns("IsSub").Header.Caption = "Sub"
            .Columns("IsSub").Width = 40
            .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            Dim lco_Col As Infragistics.Win.UltraWinGrid.UltraGridColumn
            ' Every column other than those five is hidden, whatever else the source returns.
            For li_Cnt As Integer = 0 To .Columns.Count - 1
                lco_Col = .Columns(li_Cnt)
                If lco_Col.Key <> "EmployeeID" And lco_Col.Key <> "EmpLName" And lco_Col.Key <> "EmpFName" And lco_Col.Key <> "EmpTitle" And lco_Col.Key <> "IsSub" Then
                    lco_Col.Hidden = True
                End If
            Next
        End With


        ' The shared grid layout and color scheme are applied after the column setup.
        Call gp_SetGridlayout(e, False)

        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    Private Sub mskBR_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskBR.Leave, mskCR.Leave
        ' Non-numeric text becomes a currency-formatted zero. This handler serves both rate boxes
        ' through sender.
        If IsNumeric(Trim(sender.Text)) = False Then
            sender.Text = Format(0, "Currency")
        Else
            sender.Text = Format(sender.Text, "Currency")
            ' The currency-formatted text is converted back to a number by late binding for this
            ' limit check, and values over the limit are reset to zero.
            If sender.Text > 999999999999.9999 Then
                MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                sender.Text = Format(0, "Currency")
            End If
        End If

    End Sub

    Private Sub chkOT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOT.CheckedChanged
        ' With no employee chosen, the rates are left alone.
        If cmbEmp.Text.Trim = "" Then
            Exit Sub
        End If
        Dim ldc_BillRate As Decimal
        Dim ldc_CostRate As Decimal
        Dim ls_Message As String


        ldc_BillRate = 0
        ldc_CostRate = 0
        ' The fourth argument of gp_GetCorrectRates chooses the rates: False (unchecked) gives
        ' regular rates and True (checked) gives overtime rates. Either way, the results fill both
        ' rate boxes and are kept in fs_BillRateFromEmp and fs_CostRateFromEmp.
        If chkOT.CheckState = CheckState.Unchecked Then


            Try
                Call gp_GetCorrectRates(cmbEmp.Text.Trim, cmbAC.Text.Trim, cmbProj.Text.Trim, False, ldc_BillRate, ldc_CostRate, ls_Message)
                mskBR.Text = CStr(ldc_BillRate)
                mskCR.Text = CStr(ldc_CostRate)
                'Yes if we toggle between regular and overrideing there is a chance that they would use the rate for
                'another employee by over sight, this will store the rate from the employee combo box so that it retrieve
                'when they toggle the OT back off.
                fs_BillRateFromEmp = ldc_BillRate
                fs_CostRateFromEmp = ldc_CostRate

            Catch ex As Exception
                'No rate could be found, it may be null.
                'use the current rate until they enter a new one or change the employee
            End Try
        Else
            Try
                Call gp_GetCorrectRates(cmbEmp.Text.Trim, cmbAC.Text.Trim, cmbProj.Text.Trim, True, ldc_BillRate, ldc_CostRate, ls_Message)
                mskBR.Text = CStr(ldc_BillRate)
                mskCR.Text = CStr(ldc_CostRate)
                'Yes if we toggle between regular and overrideing there is a chance that they would use the rate for
                'another employee by over sight, this will store the rate from the employee combo box so that it retrieve
                'when they toggle the OT back off.
                fs_BillRateFromEmp = ldc_BillRate
                fs_CostRateFromEmp = ldc_CostRate

            Catch ex As Exception
                'No rate could be found, it may be null.
                'use the current rate until they enter a new one or change the employee
            End Try
        End If


        ' Display formatting is reapplied after the rate boxes may have changed.
        Call fp_DisplayFormat()
    End Sub


    Private Sub mskBR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskBR.KeyPress, mskCR.KeyPress, mskTax1.KeyPress, mskTax2.KeyPress, mskTax3.KeyPress
        On Error Resume Next
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Tab (9) passes through unfiltered so focus can move on. Other keys in the rate and three
        ' tax boxes go through the same numeric filter as the adjusted time box.
        If KeyAscii = 9 Then Exit Sub
        Call gp_DoNumKeyPress(sender, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

#End Region

End Class
