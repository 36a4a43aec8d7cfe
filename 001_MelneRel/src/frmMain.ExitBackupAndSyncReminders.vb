' Saves the main window's layout and a run counter to settings when the window closes, then works
' through a fixed series of exit prompts. The first prompt is a data backup reminder. It is
' followed by four prompts offering to send or sync data with external accounting programs, an
' evaluation-mode notice, and a logout entry in the event log. Each reminder block reads one
' settings section and resolves its schedule (exit, daily, weekly on a named day, monthly on a day
' number, or never) into a flag. The user is asked only when that flag is -1 for today. All blocks
' run in order inside the one FormClosed handler and share its locals. A Yes answer on a sync
' prompt calls an existing Infragistics toolbar handler, so the work runs the same code as a
' toolbar click.
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinExplorerBar

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once the main window has closed. Any exception in the Try is shown to the user by the
    ''' Catch and skips every later step, but the Finally always closes the connection and disposes
    ''' DefInstance.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' li_RunCount is declared as a String, so the incremented run count is stored back as
        ' text, for example "42". The locals are shared by all five reminder blocks. Within each
        ' block, ls_Reminder, lv_Weekly and lv_Monthly are assigned before they are read.
        Dim li_Result As Integer, li_confirm As Integer, li_RunCount As String
        ' li_Result gates the backup prompt and li_SyncResult gates the four sync prompts. Both
        ' start at 0, which means no prompt; only -1 shows one.
        Dim li_SyncResult As Integer, li_WriteResult As Integer
        Dim ls_Sql As String, ls_Reminder As String = Nothing
        Dim li_days As Integer, ls_Buffer As String, ls_days As String = Nothing
        ' These are Object rather than String, and UCase and Val are applied to them when the day
        ' name and day number are compared.
        Dim lv_Weekly As Object = Nothing, lv_Monthly As Object = Nothing

        Try

            'fix for 3748
            If Me.WindowState = FormWindowState.Normal Then
                Call gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            End If
            ' A maximized window records only State "2", which leaves Top, Left, Width and Height
            ' as they were last written from the Normal state.
            If Me.WindowState = FormWindowState.Maximized Then
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
            End If

            ''record window preferences
            Dim obj As Object

            ' These values are saved regardless of the window state. The dock width, printer name
            ' and explorer bar width go under GENERAL; the pinned flag is keyed by the form name.
            Call gf_SaveRegSetting("BQ90", "GENERAL", "DockfrmMainWidth", WindowDockingArea1.Width)
            Call gf_SaveRegSetting("BQ90", "GENERAL", "LastPrinter", BillQuickPrinter.PrinterSettings.PrinterName)
            Call gf_SaveRegSetting("BQ90", "GENERAL", "ExplorerBarWidth", MainExpBar.Width)
            ' The visibility of the docking pane is what gets stored as the ExplorerBarPinned
            ' value.
            Call gf_SaveRegSetting("BQ90", Me.Name, "ExplorerBarPinned", WindowDockingArea1.Pane.IsVisible)



            '' Reminder setting
            obj = gf_GetSettings("MISC", "TOTAL_RUNS")
            ' Concatenating with & "" turns a Nothing setting into an empty string before Val
            ' reads it.
            ls_Buffer = obj & ""
            ' Val reads the leading number and returns 0 for empty or non-numeric text. On a first
            ' run, "" gives 0 + 1 = 1; a stored "41" gives 42.
            li_RunCount = 1 + Val(ls_Buffer)           'use the current execution of program too
            ' The count is written with ff_WriteSettings while reads use gf_GetSettings. It is
            ' saved before any prompt, so the run is counted even if a later step throws.
            li_WriteResult = ff_WriteSettings("MISC", "TOTAL_RUNS", li_RunCount)            'write out to the file


            'reminder exit
            ls_Buffer = gf_GetSettings("REMINDER", "EXIT") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "EXIT" : End If
            ls_Buffer = gf_GetSettings("REMINDER", "DAILY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "DAILY" : End If
            ls_Buffer = gf_GetSettings("REMINDER", "WEEKLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "WEEKLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER", "MONTHLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "MONTHLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER", "NEVER") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "NEVER" : End If


            'reminder exit something ON
            ls_Buffer = gf_GetSettings("REMINDER", "WEEKLYON") + ""
            ' A weekly schedule becomes WEEKLYON with a day name. The stored WEEKLYON text is used
            ' when it is non-empty. Once this test renames ls_Reminder, the default-to-MONDAY test
            ' below no longer matches, so a stored day is never replaced.
            If UCase(ls_Buffer) <> "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = ls_Buffer
            End If


            ' This default applies only when WEEKLY won the precedence and the WEEKLYON setting is
            ' blank.
            If UCase(ls_Buffer) = "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = "MONDAY"
            End If

            ' ls_Buffer is replaced here, so both monthly tests read the DAYON value. A blank
            ' value defaults the day of the month to "1".
            ls_Buffer = gf_GetSettings("REMINDER", "DAYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = "1"
            End If


            Select Case ls_Reminder
                ' EXIT and DAILY are treated alike and set -1, so either one prompts on every
                ' close. No last-shown date is kept for them in this handler.
                Case "EXIT", "DAILY"
                    li_Result = -1


                ' NEVER sets 0 explicitly, although 0 is already the starting value.
                Case "NEVER"
                    li_Result = 0


                Case "WEEKLYON"
                    ' Weekday(Now), with the default Sunday first day, is mapped to an uppercase
                    ' English day name. The comparison below upper-cases the stored value, so a
                    ' stored "friday" matches on a Friday.
                    Select Case Weekday(Now)
                        Case vbSunday
                            ls_days = "SUNDAY"

                        Case vbMonday
                            ls_days = "MONDAY"

                        Case vbTuesday
                            ls_days = "TUESDAY"

                        Case vbWednesday
                            ls_days = "WEDNESDAY"

                        Case vbThursday
                            ls_days = "THURSDAY"

                        Case vbFriday
                            ls_days = "FRIDAY"

                        Case vbSaturday
                            ls_days = "SATURDAY"

                    End Select
                    If UCase(lv_Weekly) = ls_days Then
                        li_Result = -1
                    End If


                Case "DAYON"
                    ' For example, with a stored DAYON of "15" on the 15th, Val("15") = 15 equals
                    ' Day(Now) and the prompt shows. Non-numeric text gives Val 0, which no day of
                    ' the month equals, so that schedule never prompts.
                    li_days = Microsoft.VisualBasic.Day(Now)
                    If li_days = Val(lv_Monthly) Then : li_Result = -1 : End If

            End Select
            'BQ_189 3/24/05 stop backup reminder to run every month
            '3/7/03
            Try
                ' If the last recorded backup date is today, the backup prompt is suppressed even
                ' when the schedule matched. DateValue drops the time of day from both sides of
                ' the comparison.
                ls_Buffer = gf_GetSettings("REMINDER", "LASTBACKUPON") + ""
                If UCase(ls_Buffer) <> "" Then

                    ' A stored value that DateValue cannot parse throws into the empty inner
                    ' Catch. This leaves li_Result as the schedule set it instead of aborting the
                    ' rest of the close sequence.
                    If DateValue(ls_Buffer) = DateValue(Now) Then

                        li_Result = 0        'do not show the backup reminder
                    End If
                End If
            Catch ex As Exception

            End Try


            ' The backup prompt is offered only when gs_DataProvider is "JET" and
            ' gi_ReminderSec(0) is 1. Any other provider goes straight on to the sync reminders.
            If gs_DataProvider = "JET" Then

                If li_Result = -1 And gi_ReminderSec(0) = 1 Then

                    ' The vbLf splits the question over two lines in the message box.
                    ls_Sql = " Reminder to backup your data file. Would " & vbLf
                    ls_Sql = ls_Sql & " you like to backup now? "
                    li_confirm = MsgBox(ls_Sql, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Backup Reminder")
                    If li_confirm = vbYes Then
                        gp_filebackup()

                    End If
                End If

            End If
            'reminder QB exit
            ls_Reminder = ""
            ' The REMINDERQB section repeats the same precedence and schedule rules but writes
            ' li_SyncResult. ls_Reminder was cleared just above, so the backup block's choice
            ' cannot carry over. li_SyncResult is still 0 here because nothing earlier assigns it.
            ls_Buffer = gf_GetSettings("REMINDERQB", "EXIT") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "EXIT" : End If
            ls_Buffer = gf_GetSettings("REMINDERQB", "DAILY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "DAILY" : End If
            ls_Buffer = gf_GetSettings("REMINDERQB", "WEEKLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "WEEKLY" : End If
            ls_Buffer = gf_GetSettings("REMINDERQB", "MONTHLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "MONTHLY" : End If
            ls_Buffer = gf_GetSettings("REMINDERQB", "NEVER") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "NEVER" : End If


            'reminder(QB) exit something ON
            ls_Buffer = gf_GetSettings("REMINDERQB", "WEEKLYON") + ""
            ' As in the backup block, ls_Buffer holds the WEEKLYON text for both weekly tests and
            ' is only then replaced by the DAYON read.
            If UCase(ls_Buffer) <> "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = "MONDAY"
            End If

            ls_Buffer = gf_GetSettings("REMINDERQB", "DAYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = "1"
            End If


            Select Case ls_Reminder
                Case "EXIT", "DAILY"
                    li_SyncResult = -1


                Case "NEVER"
                    li_SyncResult = 0


                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case vbSunday
                            ls_days = "SUNDAY"

                        Case vbMonday
                            ls_days = "MONDAY"

                        Case vbTuesday
                            ls_days = "TUESDAY"

                        Case vbWednesday
                            ls_days = "WEDNESDAY"

                        Case vbThursday
                            ls_days = "THURSDAY"

                        Case vbFriday
                            ls_days = "FRIDAY"

                        Case vbSaturday
                            ls_days = "SATURDAY"

                    End Select
                    If UCase(lv_Weekly) = ls_days Then
                        li_SyncResult = -1
                    End If


                Case "DAYON"
                    li_days = Microsoft.VisualBasic.Day(Now)
                    If li_days = Val(lv_Monthly) Then : li_SyncResult = -1 : End If

            End Select
            ' Unlike the backup reminder, the sync reminders have no last-done date check, so a
            ' matching schedule prompts on every close that day.
            If li_SyncResult = -1 Then

                li_confirm = MsgBox("Would you like to update QuickBooks data?", vbYesNo + vbQuestion, "Question?")
                If li_confirm = vbYes Then
                    ' This calls the mnuQB handler directly with a ToolClickEventArgs built around
                    ' the mnuQBSendAll tool from MainMenu, passing Nothing as the second argument,
                    ' so the send follows the same path as a click on that tool.
                    mnuQB(MainMenu, New ToolClickEventArgs(MainMenu.Tools("mnuQBSendAll"), Nothing))
                End If
            End If
            ''End: QB reminder

            'reminder(SBA) exit something ON
            ls_Reminder = ""
            ' The reset is needed because the previous block may have left -1 here. Without it,
            ' this prompt would appear regardless of this section's own schedule.
            li_SyncResult = 0
            ' REMINDER_SBA is resolved by the same precedence and WEEKLYON/DAYON defaults, and has
            ' its own day and date settings.
            ls_Buffer = gf_GetSettings("REMINDER_SBA", "EXIT") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "EXIT" : End If
            ls_Buffer = gf_GetSettings("REMINDER_SBA", "DAILY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "DAILY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_SBA", "WEEKLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "WEEKLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_SBA", "MONTHLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "MONTHLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_SBA", "NEVER") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "NEVER" : End If


            ls_Buffer = gf_GetSettings("REMINDER_SBA", "WEEKLYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = "MONDAY"
            End If

            ls_Buffer = gf_GetSettings("REMINDER_SBA", "DAYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = "1"
            End If


            Select Case ls_Reminder
                Case "EXIT", "DAILY"
                    li_SyncResult = -1


                Case "NEVER"
                    li_SyncResult = 0


                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case vbSunday
                            ls_days = "SUNDAY"

                        Case vbMonday
                            ls_days = "MONDAY"

                        Case vbTuesday
                            ls_days = "TUESDAY"

                        Case vbWednesday
                            ls_days = "WEDNESDAY"

                        Case vbThursday
                            ls_days = "THURSDAY"

                        Case vbFriday
                            ls_days = "FRIDAY"

                        Case vbSaturday
                            ls_days = "SATURDAY"

                    End Select
                    If UCase(lv_Weekly) = ls_days Then
                        li_SyncResult = -1
                    End If


                Case "DAYON"
                    li_days = Microsoft.VisualBasic.Day(Now)
                    If li_days = Val(lv_Monthly) Then : li_SyncResult = -1 : End If

            End Select

            If li_SyncResult = -1 Then

                li_confirm = MsgBox("Would you like to update Microsoft Office Accounting data?", vbYesNo + vbQuestion, "Question?")
                If li_confirm = vbYes Then
                    ' This dispatches the mnuSendToSBAAll tool to the mnuSBA handler the same way
                    ' the previous block does.
                    mnuSBA(MainMenu, New ToolClickEventArgs(MainMenu.Tools("mnuSendToSBAAll"), Nothing))
                End If
            End If


            'reminder(PT) exit something ON
            ls_Reminder = ""
            ' This reset again keeps the previous block's -1 from triggering this prompt.
            li_SyncResult = 0
            ' REMINDER_PT follows the same rules; a blank WEEKLYON means MONDAY and a blank DAYON
            ' means day 1.
            ls_Buffer = gf_GetSettings("REMINDER_PT", "EXIT") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "EXIT" : End If
            ls_Buffer = gf_GetSettings("REMINDER_PT", "DAILY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "DAILY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_PT", "WEEKLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "WEEKLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_PT", "MONTHLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "MONTHLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_PT", "NEVER") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "NEVER" : End If


            'reminder exit something ON
            ls_Buffer = gf_GetSettings("REMINDER_PT", "WEEKLYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = "MONDAY"
            End If

            ls_Buffer = gf_GetSettings("REMINDER_PT", "DAYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = "1"
            End If


            Select Case ls_Reminder
                Case "EXIT", "DAILY"
                    li_SyncResult = -1


                Case "NEVER"
                    li_SyncResult = 0


                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case vbSunday
                            ls_days = "SUNDAY"

                        Case vbMonday
                            ls_days = "MONDAY"

                        Case vbTuesday
                            ls_days = "TUESDAY"

                        Case vbWednesday
                            ls_days = "WEDNESDAY"

                        Case vbThursday
                            ls_days = "THURSDAY"

                        Case vbFriday
                            ls_days = "FRIDAY"

                        Case vbSaturday
                            ls_days = "SATURDAY"

                    End Select
                    If UCase(lv_Weekly) = ls_days Then
                        li_SyncResult = -1
                    End If


                Case "DAYON"
                    li_days = Microsoft.VisualBasic.Day(Now)
                    If li_days = Val(lv_Monthly) Then : li_SyncResult = -1 : End If

            End Select

            If li_SyncResult = -1 Then

                li_confirm = MsgBox("Would you like to update Peachtree data?", vbYesNo + vbQuestion, "Question?")
                If li_confirm = vbYes Then
                    ' This dispatches the mnuSendToPTAll tool to the mnuPT handler.
                    mnuPT(MainMenu, New ToolClickEventArgs(MainMenu.Tools("mnuSendToPTAll"), Nothing))
                End If
            End If
            ' end of reminder(PT)

            'reminder(MYOB) exit something ON
            ls_Reminder = ""
            ' This reset again keeps the previous block's -1 from triggering the last sync prompt.
            li_SyncResult = 0
            ' REMINDER_MYOB is the last section resolved with the same precedence and schedule
            ' rules.
            ls_Buffer = gf_GetSettings("REMINDER_MYOB", "EXIT") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "EXIT" : End If
            ls_Buffer = gf_GetSettings("REMINDER_MYOB", "DAILY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "DAILY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_MYOB", "WEEKLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "WEEKLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_MYOB", "MONTHLY") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "MONTHLY" : End If
            ls_Buffer = gf_GetSettings("REMINDER_MYOB", "NEVER") + ""
            If UCase(ls_Buffer) = "TRUE" Then : ls_Reminder = "NEVER" : End If


            'reminder exit something ON
            ls_Buffer = gf_GetSettings("REMINDER_MYOB", "WEEKLYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "WEEKLY" Then

                ls_Reminder = "WEEKLYON"
                lv_Weekly = "MONDAY"
            End If

            ls_Buffer = gf_GetSettings("REMINDER_MYOB", "DAYON") + ""
            If UCase(ls_Buffer) <> "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = ls_Buffer
            End If


            If UCase(ls_Buffer) = "" And ls_Reminder = "MONTHLY" Then

                ls_Reminder = "DAYON"
                lv_Monthly = "1"
            End If


            Select Case ls_Reminder
                Case "EXIT", "DAILY"
                    li_SyncResult = -1


                Case "NEVER"
                    li_SyncResult = 0


                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case vbSunday
                            ls_days = "SUNDAY"

                        Case vbMonday
                            ls_days = "MONDAY"

                        Case vbTuesday
                            ls_days = "TUESDAY"

                        Case vbWednesday
                            ls_days = "WEDNESDAY"

                        Case vbThursday
                            ls_days = "THURSDAY"

                        Case vbFriday
                            ls_days = "FRIDAY"

                        Case vbSaturday
                            ls_days = "SATURDAY"

                    End Select
                    If UCase(lv_Weekly) = ls_days Then
                        li_SyncResult = -1
                    End If


                Case "DAYON"
                    li_days = Microsoft.VisualBasic.Day(Now)
                    If li_days = Val(lv_Monthly) Then : li_SyncResult = -1 : End If

            End Select
            If li_SyncResult = -1 Then

                li_confirm = MsgBox("Would you like to Sync BillQuick Data with MYOB?", vbYesNo + vbQuestion, "Question?")
                If li_confirm = vbYes Then
                    ' Unlike the three send blocks, this one dispatches the mnuMYOBSyncSettings
                    ' tool to the mnuMYOB handler.
                    mnuMYOB(MainMenu, New ToolClickEventArgs(MainMenu.Tools("mnuMYOBSyncSettings"), Nothing))
                End If
            End If
            '''BQ_1515
            ''code below is to be check weather BillQuick is in evaluation Mode, if yes then show the ms instructions...
            If gb_InEvalMode Then

                ' The message is built with CR LF pairs, and the doubled pairs leave blank lines
                ' between paragraphs. It is shown only when gb_InEvalMode is set, after every sync
                ' prompt has run.
                ls_Reminder = "Reminder:" & Chr(13) & Chr(10)
                ls_Reminder = ls_Reminder & "You are using an evaluation copy of BillQuick 2008. Please" & Chr(13) & Chr(10)
                ls_Reminder = ls_Reminder & "remember to purchase a valid license key prior" & Chr(13) & Chr(10)
                ls_Reminder = ls_Reminder & "to the expiration of your evaluation period. To do so:" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                ls_Reminder = ls_Reminder & "1. Call 800-555-0100 (or 555-555-0199)" & Chr(13) & Chr(10)
                ls_Reminder = ls_Reminder & "                             OR" & Chr(13) & Chr(10)
                ls_Reminder = ls_Reminder & "2. Order via web: www.software-vendor.example" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                ls_Reminder = ls_Reminder & "Thank you for choosing BillQuick!" & Chr(13) & Chr(10)
                MsgBox(ls_Reminder, vbInformation, "Message")
            End If
            '''BQ_1515

            'BQ_1228
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Login~" & Chr(246) & "~Logged Out~" & Chr(246) & "~" & Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")")
            'BQ_1228
        Catch ex As Exception
            ' Only ex.Message is shown; the exception type and stack trace are not kept anywhere
            ' by this handler.
            MsgBox(ex.Message, vbExclamation, "Message")
        Finally

            ' This comes last so that every prompt and handler above runs before the global
            ' connection is closed. Being in the Finally, it also runs after a reported
            ' exception.
            cnGlobal.Close()
            ' The default instance is disposed only after the shared connection cnGlobal has been
            ' closed.
            DefInstance.Dispose()
            ' Clearing the field means DefInstance no longer refers to the disposed form.
            DefInstance = Nothing

        End Try
    End Sub

End Class
