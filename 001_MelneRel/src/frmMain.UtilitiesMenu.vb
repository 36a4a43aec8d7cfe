' Handles the toolbar clicks whose keys appear in its Select Case, mostly utilities, each branch
' running licence and security checks before the utility itself. Many branches call
' fp_ViewAllLoggedUsers before acting, and progress shows in the first status bar panel. The time
' and expense repairs run a fixed series of UPDATE statements through one OleDbCommand bound to
' the shared cnGlobal connection, with separate Jet and SQL Server forms of the join step. Other
' branches start external programs from AppPath, open shared form instances through DefInstance as
' MDI children or taskbar windows, or reset shared custom-label arrays and the open-connection
' counter.
Option Explicit On

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinEditors


Imports System.Security.Principal

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler for toolbar clicks: the tool's Key picks the branch, and a key not listed in the
    ''' Select Case does nothing. Licence gating reads gvi_NumOfPaidUsers: a value of 1 blocks
    ''' several utilities with the single-user message, and QuickUpdate also blocks any count below
    ''' 5.
    ''' </summary>
    Public Sub mnuUtilities(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' While fb_IgnoreToolClick is set, every key is ignored before any licence or security
        ' check runs.
        If Me.fb_IgnoreToolClick Then Exit Sub

        Dim ls_KeyName As String = e.Tool.Key
        Dim ls_Key As String

        Select Case ls_KeyName

            Case "mnuQuickUpdate"

                ' Worked example: with 3 paid users the first test fails and the second succeeds,
                ' so the lower-tier message shows. Only a count of 5 or more reaches the launch.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")
                    Exit Sub
                Else
                    ' The current connection string and data provider are written under the QU08
                    ' registry key before the external program starts. Nothing is passed on its
                    ' command line, and Process.Start returns without waiting for it to exit.
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", "QU08", "ConnectionString", gs_ConnectString)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", "QU08", "DataProvider", gs_DataProvider)
                    Dim QuickUpdatePath As String = IO.Path.Combine(AppPath, "QuickUpdate2008.exe")
                    Process.Start(QuickUpdatePath)
                End If


            Case "mnuImportExport"

                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")
                    Exit Sub
                End If
                ' Logged-in users are checked before the permission test, so this call runs even
                ' for a user who is then refused.
                fp_ViewAllLoggedUsers()

                ' A nonzero value in either gi_MainSec(24) or gi_MainSec(25) is enough. The user
                ' is refused only when both are 0.
                If gi_MainSec(24) = 0 And gi_MainSec(25) = 0 Then
                    MessageBox.Show("You do not have permission to Import or Export data.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The import program is started from AppPath, and this handler returns without
                ' waiting for it.
                Dim ImportPath As String = IO.Path.Combine(AppPath, "Import2008.exe")
                Process.Start(ImportPath)

            Case "mnuFileBackup"

                ' Only a provider equal to "JET" reaches the backup. Every other provider value
                ' gets the message that points the user to SQL client tools.
                If gs_DataProvider = "JET" Then 'Jet Engine in BillQuick
                    ' Button2 makes No the default answer, so pressing Enter cancels the backup.
                    If MessageBox.Show("Are you sure you want to Backup?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        ' The first status panel is cleared before the logged-user check and the
                        ' backup run.
                        Me.sbFrmMain.Items(0).Text = ""
                        fp_ViewAllLoggedUsers()
                        If gs_DataProvider.ToUpper <> "SQL" Then
                            gp_filebackup()
                        End If
                    End If
                Else                                            'SQL2k 
                    Dim ls_restmsg As String
                    ls_restmsg = "You can not use BillQuick to Backup SQL/MSDE Database." & vbCrLf
                    ls_restmsg = ls_restmsg & "You have to use SQL Enterprise Manager or any other SQL Client Application to" & vbCrLf
                    ls_restmsg = ls_restmsg & "Backup your Database. Using SQL Enterprise Manager select your Database, right click" & vbCrLf
                    ls_restmsg = ls_restmsg & "on it, point to All Tasks then point to Backup, after that follow the dialog instructions to" & vbCrLf
                    ls_restmsg = ls_restmsg & "Backup your Database"
                    MsgBox(ls_restmsg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                End If

            Case "mnuFileRestore" 'Jet Engine in BillQuick

                ' Unlike backup, restore asks for no confirmation here. It clears the status
                ' panel, checks logged users and calls gp_FileRestore.
                If gs_DataProvider = "JET" Then
                    Me.sbFrmMain.Items(0).Text = ""
                    fp_ViewAllLoggedUsers()

                    If gs_DataProvider.ToUpper <> "SQL" Then
                        gp_FileRestore()
                    End If
                Else
                    MsgBox("Restore feature not available when using SQL or MSDE database", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                End If

            Case "mnuArchive"

                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")
                    Exit Sub
                End If


                ' gb_Allow is read only after fp_ViewAllLoggedUsers returns. When it is False the
                ' branch ends without any message.
                fp_ViewAllLoggedUsers()
                Dim ls_ArchMesg As String

                If gb_Allow = False Then Exit Sub

                ls_ArchMesg = "Prior to using the Archive and Restore function, please make" & vbLf
                ls_ArchMesg = ls_ArchMesg & "sure no one else is using BillQuick. BillQuick will close" & vbLf
                ls_ArchMesg = ls_ArchMesg & "all open BillQuick screens prior to Archiving or Restoring Data." & vbLf & vbLf
                ls_ArchMesg = ls_ArchMesg & "Click Ok when ready, else click Cancel" & vbLf

                If MessageBox.Show(ls_ArchMesg, "Confirmation ", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.OK Then
                    ' The main form is repainted after the confirmation box closes and before the
                    ' archive form is fetched.
                    Me.Refresh()

                    ' DefInstance supplies the shared form instance. In MDI mode it becomes a
                    ' child of this form; otherwise it gets its own taskbar button.
                    Dim lfrm_Archive As frmArchiveRestore = frmArchiveRestore.DefInstance
                    If Not lfrm_Archive Is Nothing Then
                        With lfrm_Archive
                            If Not gb_NonMdi Then
                                .MdiParent = Me
                            Else
                                .ShowInTaskbar = True
                            End If
                            ' When the form reports NoArchive, it is disposed without ever being
                            ' shown.
                            If .NoArchive = True Then
                                .Dispose()
                                Exit Sub
                            End If
                            .Show()
                            .BringToFront()
                        End With
                    End If
                End If

            Case "mnuSettingsUtilsCloseGlobal"

                Try
                    ' The open-connection counter is set to 0 whether or not cnGlobal was open,
                    ' and the status panel then shows "Cn=0". An exception from Close skips the
                    ' status update.
                    If cnGlobal.State = ConnectionState.Closed Then
                        Num_of_open_Cn = 0
                    Else
                        cnGlobal.Close()
                        Num_of_open_Cn = 0
                    End If

                    Me.sbFrmMain.Items(0).Text = "Cn=" & Num_of_open_Cn


                Catch ex As Exception

                End Try

            Case "mnuCustomLabelsOff"

                ' When the state button is unchecked, custom labels are reloaded for all entities
                ' through gp_FloodCustomLabels("ALL"). When it is checked, each label array is
                ' reset to a built-in name.
                Dim lb_Flag As Boolean = Me.GetStateButtonTool(e.Tool).Checked

                If lb_Flag = False Then
                    gp_FloodCustomLabels("ALL")
                Else

                    ' Only index 0 of each array is overwritten. Any other elements keep whatever
                    ' they already held.
                    gs_Project_CusLabels(0) = "Project"
                    gs_Employee_CusLabels(0) = "Employee"
                    gs_Client_CusLabels(0) = "Client"
                    gs_TimeEntry_CusLabels(0) = "Time Entry"
                    gs_ExpenseLog_CusLabels(0) = "Expense Log"
                    gs_Vendor_CusLabels(0) = "Vendor"
                    gs_ClientContact_CusLabels(0) = "Client Contact"
                    gs_ActivityCode_CusLabels(0) = "Activity"
                    gs_ExpenseCode_CusLabels(0) = "Expense"
                    gs_Company_CusLabels(0) = "Company"
                    gs_Budget_Cuslabels(0) = "Budget"
                    gs_Estimate_Cuslabels(0) = "Estimate"

                    fp_DisplayCustomLabels()

                End If

                ' Both paths end by refreshing the navigator labels and redisplaying labels, so in
                ' the checked path fp_DisplayCustomLabels runs twice.
                fp_SetNavigatorCustomLabels()
                fp_DisplayCustomLabels()

            Case "mnuSettingsUtilsRepair"

                fp_ViewAllLoggedUsers()
                fp_UtiRepair()

            Case "mnuSettingsRepairOtherTables"
                Dim ls_RepairMesg As String
                Dim li_Msgboxanswer As Integer

                fp_ViewAllLoggedUsers()
                ls_RepairMesg = "Prior to repairing your data tables," & vbCrLf
                ls_RepairMesg = ls_RepairMesg & "make sure no one else is using BillQuick." & vbCrLf & vbCrLf
                ls_RepairMesg = ls_RepairMesg & "Also, please make sure all the forms are closed." & vbCrLf & vbCrLf
                ls_RepairMesg = ls_RepairMesg & "Click Yes when ready."
                li_Msgboxanswer = MsgBox(ls_RepairMesg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Repair")


                ' MsgBox returns 6 for Yes (MsgBoxResult.Yes). Any other answer, including closing
                ' the box, leaves before anything is repaired.
                If li_Msgboxanswer <> 6 Then Exit Sub

                ' The wait cursor covers gp_RepairOtherTables. The success message appears as soon
                ' as that call returns.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                gp_RepairOtherTables()

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                MsgBox("Table Repair Successfully Completed", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Message")

            Case "munUtilsRecalcAccount"

                fp_ViewAllLoggedUsers()
                ' The menu item is disabled before fp_ReCalc runs, and nothing in this method
                ' enables it again. A second click on this item therefore cannot start another
                ' recalculation through this handler.
                Me.MainMenu.Tools("munUtilsRecalcAccount").SharedProps.Enabled = False
                fp_ReCalc()

                '******************************************
                'Time Entry Utilities
                '******************************************
            Case "mnuSettingsUtilsTime"
                gb_Allow = True
                If gb_Allow = False Then Exit Sub

                Dim ls_RepairMesg As String
                Dim li_Msgboxanswer As Short
                ls_RepairMesg = "Prior to repairing your time entries," & vbLf
                ls_RepairMesg = ls_RepairMesg & "make sure no one else is using BillQuick." & vbLf
                ls_RepairMesg = ls_RepairMesg & "Click Yes to begin Repairing."
                li_Msgboxanswer = MsgBox(ls_RepairMesg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Repair")

                If li_Msgboxanswer <> 6 Then Exit Sub

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                Try

                    ' The command is bound to cnGlobal, so gp_cnGlobal(True) is called first. Any
                    ' exception from here to the final message lands in the Catch.
                    gp_cnGlobal(True)

                    Dim cmdUpdate As New OleDb.OleDbCommand

                    With cmdUpdate

                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                        ' The timeout comes from the CommandTimeOut registry value, with "90" as
                        ' the default. CInt throws on a non-numeric value, which reaches the Catch
                        ' before any update runs.
                        .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                    End With

                    Me.sbFrmMain.Items(0).Text = "Updating Bill Status.."

                    ' Step 1 normalises bill status. NULL needs its own Is Null test because Not
                    ' (NULL='N') is itself NULL in SQL, not true. Example: statuses NULL, 'X',
                    ' 'N', 'P' become 'N', 'N', 'N', 'P'. Afterwards only 'N' and 'P' remain,
                    ' which the later <> 'P' test depends on, since a NULL status would never
                    ' satisfy it.
                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TEBillStatus = 'N' "
                    ls_Key = ls_Key & " WHERE (((TimeEntry.TEBillStatus) Is Null)) OR "
                    ls_Key = ls_Key & "(((Not (TimeEntry.TEBillStatus)='N' And Not (TimeEntry.TEBillStatus)='P')));"

                    cmdUpdate.CommandText = ls_Key
                    ' Every statement reuses this one command. Only CommandText changes between
                    ' runs, and the statements execute in the order written.
                    cmdUpdate.ExecuteNonQuery()

                    ' Step 2 clears TransactionID on entries whose transaction row no longer
                    ' exists. The outer join keeps every TimeEntry row, and a NULL
                    ' TransactionTable.TransactionID marks an entry with no matching transaction.
                    ' SQL Server gets an IN subquery over TEID, while Jet gets the Access UPDATE
                    ' ... RIGHT JOIN ... SET form.
                    If gs_DataProvider = "SQL" Then
                        ls_Key = "UPDATE TimeEntry "
                        ls_Key = ls_Key & "SET TimeEntry.TransactionID = NULL "
                        ls_Key = ls_Key & "WHERE TimeEntry.TEID IN( "
                        ls_Key = ls_Key & "SELECT TimeEntry.TEID "
                        ls_Key = ls_Key & "FROM TransactionTable RIGHT OUTER JOIN "
                        ls_Key = ls_Key & "TimeEntry ON TransactionTable.TransactionID = TimeEntry.TransactionID "
                        ls_Key = ls_Key & "WHERE (TimeEntry.TransactionID IS NOT NULL) AND (TransactionTable.TransactionID IS NULL)) "

                        cmdUpdate.CommandText = ls_Key
                        cmdUpdate.ExecuteNonQuery()
                    Else
                        ' Only the Jet path updates the status text for this step. On SQL Server
                        ' the panel still shows the bill status text while the statement runs.
                        Me.sbFrmMain.Items(0).Text = "Updating Transaction ID.."

                        ls_Key = "UPDATE TransactionTable RIGHT JOIN TimeEntry ON "
                        ls_Key = ls_Key & "TransactionTable.TransactionID = TimeEntry.TransactionID "
                        ls_Key = ls_Key & "SET TimeEntry.TransactionID = NULL "
                        ls_Key = ls_Key & "WHERE (((TimeEntry.TransactionID) Is Not Null) AND "
                        ls_Key = ls_Key & "((TransactionTable.TransactionID) Is Null)) OR "
                        ls_Key = ls_Key & "(((TimeEntry.TransactionID)>'{00000000-0000-0000-0000-000000000000}') AND ((TransactionTable.TransactionID) Is Null));"

                        cmdUpdate.CommandText = ls_Key
                        cmdUpdate.ExecuteNonQuery()
                    End If

                    Me.sbFrmMain.Items(0).Text = "Updating Billed Time.."

                    ' Step 3 must follow step 2. An entry whose transaction was just found missing
                    ' now has a NULL TransactionID and, unless its status is 'P', is set to 'N'
                    ' here.
                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TEBillStatus = 'N' "
                    ls_Key = ls_Key & "WHERE (((TimeEntry.TransactionID)='{00000000-0000-0000-0000-000000000000}')) "
                    ls_Key = ls_Key & "OR ((TimeEntry.TransactionID IS NULL) AND (TimeEntry.TEBillStatus <> 'P'));"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()
                    Me.sbFrmMain.Items(0).Text = "Updating A-Hours.."

                    ' Missing aHours are copied from TEHours in the same row. For example, TEHours
                    ' 2.5 with aHours NULL gives aHours 2.5, and rows that already have aHours are
                    ' untouched.
                    ls_Key = "UPDATE TimeEntry SET TimeEntry.aHours = TimeEntry.TEHours "
                    ls_Key = ls_Key & "WHERE (TimeEntry.aHours is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Tax1.."

                    ' From here each statement replaces NULLs in one column with a neutral value
                    ' and first sets its own status text. If a statement fails, the panel shows
                    ' which one was running.
                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TETax1 = 0 "
                    ls_Key = ls_Key & "WHERE (TimeEntry.TETax1 is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Tax2.."

                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TETax2 = 0 "
                    ls_Key = ls_Key & "WHERE (TimeEntry.TETax2 is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Tax3.."

                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TETax3 = 0 "
                    ls_Key = ls_Key & "WHERE (TimeEntry.TETax3 is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Bill Rate.."

                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TEBillRate = 0 "
                    ls_Key = ls_Key & "WHERE (TimeEntry.TEBillRate is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Cost Rate.."

                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TECostRate = 0 "
                    ls_Key = ls_Key & "WHERE (TimeEntry.TECostRate is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating TEMemoExists.."

                    ls_Key = "UPDATE TimeEntry SET TimeEntry.TEMemoExists = 0 "
                    ls_Key = ls_Key & "WHERE (TimeEntry.TEMemoExists is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    cmdUpdate = Nothing

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    MsgBox("Time Entry table was repaired successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")

                Catch ex As Exception
                    ' A failure shows only the exception's stack trace. Statements that already
                    ' ran are not rolled back by this handler, and the wait cursor is not reset
                    ' here.
                    MessageBox.Show(ex.StackTrace)
                End Try


                '******************************************
                'Expense Entry Utilities
                '******************************************
            Case "mnuSettingsUtilsExpense"
                gb_Allow = True
                If gb_Allow = False Then Exit Sub

                Dim ls_RepairMesg As String
                Dim li_Msgboxanswer As Integer
                ls_RepairMesg = "Prior to repairing your expense entries," & vbLf
                ls_RepairMesg = ls_RepairMesg & "make sure no one else is using BillQuick." & vbLf
                ls_RepairMesg = ls_RepairMesg & "Click Yes to begin Repairing."
                li_Msgboxanswer = MsgBox(ls_RepairMesg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Repair")

                If li_Msgboxanswer <> 6 Then Exit Sub

                ' This runs the same sequence as the time entry repair, applied to ExpenseLog:
                ' normalise ELBilled, clear orphaned TransactionIDs, reset billed flags, then fill
                ' NULL columns.
                Try

                    gp_cnGlobal(True)

                    Dim cmdUpdate As New OleDb.OleDbCommand

                    With cmdUpdate

                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                        .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                    End With

                    ' Here the wait cursor is set only after the command is prepared. A registry
                    ' or connection failure therefore happens under the normal cursor.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    Me.sbFrmMain.Items(0).Text = "Updating EL Billed.."

                    ls_Key = "UPDATE Expenselog SET Expenselog.ELBilled = 'N' "
                    ls_Key = ls_Key & " WHERE (((Expenselog.ELBilled) Is Null)) OR "
                    ' As with time entries, Is Null is tested separately because a NULL ELBilled
                    ' makes the Not comparisons NULL rather than true. Example: NULL, 'Y', 'P'
                    ' become 'N', 'N', 'P'.
                    ls_Key = ls_Key & "(((Not (Expenselog.ELBilled)='N' And Not (Expenselog.ELBilled)='P')));"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Transaction ID.."

                    If gs_DataProvider = "SQL" Then

                        ls_Key = "UPDATE ExpenseLog "
                        ls_Key = ls_Key & "SET ExpenseLog.TransactionID = NULL "
                        ls_Key = ls_Key & "WHERE ExpenseLog.ELID IN( "
                        ls_Key = ls_Key & "SELECT ExpenseLog.ELID "
                        ls_Key = ls_Key & "FROM TransactionTable RIGHT OUTER JOIN "
                        ls_Key = ls_Key & "ExpenseLog ON TransactionTable.TransactionID = ExpenseLog.TransactionID "
                        ls_Key = ls_Key & "WHERE (ExpenseLog.TransactionID IS NOT NULL) AND (TransactionTable.TransactionID IS NULL)) "

                        cmdUpdate.CommandText = ls_Key
                        cmdUpdate.ExecuteNonQuery()
                    Else

                        ls_Key = "UPDATE TransactionTable RIGHT JOIN Expenselog ON "
                        ls_Key = ls_Key & "TransactionTable.TransactionID = Expenselog.TransactionID "
                        ls_Key = ls_Key & "SET Expenselog.TransactionID = NULL "
                        ls_Key = ls_Key & "WHERE (((Expenselog.TransactionID) Is Not Null) AND "
                        ls_Key = ls_Key & "((TransactionTable.TransactionID) Is Null)) OR "
                        ls_Key = ls_Key & "(((Expenselog.TransactionID)>'{00000000-0000-0000-0000-000000000000}') AND ((TransactionTable.TransactionID) Is Null));"

                        cmdUpdate.CommandText = ls_Key
                        cmdUpdate.ExecuteNonQuery()
                    End If

                    ' This must run after the orphan clearing above. An expense just detached from
                    ' a missing transaction has a NULL TransactionID and, unless it is 'P', is set
                    ' to 'N'.
                    Me.sbFrmMain.Items(0).Text = "Updating Billed Exp.."

                    ls_Key = "UPDATE Expenselog SET Expenselog.ELBilled = 'N' "
                    ls_Key = ls_Key & "WHERE (((Expenselog.TransactionID)='{00000000-0000-0000-0000-000000000000}')) "
                    ls_Key = ls_Key & "OR ((Expenselog.TransactionID IS NULL) AND (ExpenseLog.ELBilled <> 'P'));"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Tax1.."

                    ls_Key = "UPDATE ExpenseLog SET ExpenseLog.ELTax1 = 0 "
                    ls_Key = ls_Key & "WHERE (ExpenseLog.ELTax1 is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Tax2.."

                    ls_Key = "UPDATE ExpenseLog SET ExpenseLog.ELTax2 = 0 "
                    ls_Key = ls_Key & "WHERE (ExpenseLog.ELTax2 is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Tax3.."

                    ls_Key = "UPDATE ExpenseLog SET ExpenseLog.ELTax3 = 0 "
                    ls_Key = ls_Key & "WHERE (ExpenseLog.ELTax3 is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Cost Amt.."

                    ls_Key = "UPDATE ExpenseLog SET ExpenseLog.ELCost = 0 "
                    ls_Key = ls_Key & "WHERE (ExpenseLog.ELCost is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating Markup.."

                    ls_Key = "UPDATE ExpenseLog SET ExpenseLog.ELMarkup = 0 "
                    ls_Key = ls_Key & "WHERE (ExpenseLog.ELMarkup is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    Me.sbFrmMain.Items(0).Text = "Updating EL Units.."

                    ' ELUnits defaults to 1, while every other column filled in this repair
                    ' defaults to 0.
                    ls_Key = "UPDATE ExpenseLog SET ExpenseLog.ELUnits = 1 "
                    ls_Key = ls_Key & "WHERE (ExpenseLog.ELUnits is Null);"

                    cmdUpdate.CommandText = ls_Key
                    cmdUpdate.ExecuteNonQuery()

                    cmdUpdate = Nothing

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    MsgBox("Expense Entry table was repaired successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")

                Catch ex As Exception
                    ' Unlike the time entry repair, this Catch restores the cursor, clears the
                    ' status panel and shows only the exception message.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Me.sbFrmMain.Items(0).Text = ""
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Message")
                End Try

            Case "mnuImportAC"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")
                    Exit Sub
                End If
                ' frmACImport is shown modelessly through its shared DefInstance, as an MDI child
                ' unless gb_NonMdi is set.
                With frmACImport.DefInstance
                    If gb_NonMdi = False Then
                        .MdiParent = Me
                    Else
                        .ShowInTaskbar = True
                    End If
                    .Show()
                    .BringToFront()
                End With

            ' One branch serves the general change-ID item and each entity-specific one. The
            ' clicked key later selects both the permission check and the preselected option.
            Case "mnuChange", "mnuChangeEmployeeID", "mnuChangeVendorID", "mnuChangeProjectID", "mnuChangeActivityID", "mnuChangeExpenseID", "mnuChangeClientID", "mnuChangeSFSID", "mnuChangeEFSID", "mnuChangeBudgetID", "mnuChangeEstimateID"

                gb_Allow = True
                If gb_Allow = False Then Exit Sub

                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")
                    Exit Sub
                End If
                ' Each entity key needs element 1 of its own security array to be nonzero.
                ' Activity and expense also need a main-security slot, 1 and 21 respectively.
                ' "mnuChange" and "mnuChangeClientID" both fall to Case Else and need client
                ' permission. Example: mnuChangeActivityID with gi_ActivitySec(1)=1 but
                ' gi_MainSec(1)=0 is refused.
                Select Case e.Tool.Key
                    Case "mnuChangeEmployeeID"
                        If gi_EmployeeSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If

                    Case "mnuChangeVendorID"
                        If gi_VendorSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case "mnuChangeProjectID"
                        If gi_ProjectSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case "mnuChangeActivityID"
                        If gi_ActivitySec(1) = 0 Or gi_MainSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case "mnuChangeExpenseID"
                        If gi_ExpenseCodeSec(1) = 0 Or gi_MainSec(21) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case "mnuChangeSFSID"
                        If gi_FeeScheduleSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case "mnuChangeEFSID"
                        If gi_FeeScheduleExpSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case "mnuChangeBudgetID"
                        If gi_BudgetSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case "mnuChangeEstimateID"
                        If gi_EstimateSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If
                    Case Else
                        If gi_ClientSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Security Message")
                            Exit Sub
                        End If

                End Select

                ' The main form is repainted before the change dialog is prepared.
                Me.Refresh()

                With frmChange.DefInstance
                    ' Integer permission values convert to Boolean, 0 to False and any nonzero
                    ' value to True. Each option is therefore enabled only where the user holds
                    ' that entity's permission, whatever key was clicked.
                    .optEmp.Enabled = gi_EmployeeSec(1)
                    .optProj.Enabled = gi_ProjectSec(1)
                    .optActivity.Enabled = gi_ActivitySec(1)
                    .optExpense.Enabled = gi_ExpenseCodeSec(1)
                    .optClient.Enabled = gi_ClientSec(1)
                    .optVendor.Enabled = gi_VendorSec(1)

                    ' The standard fee schedule option follows fee schedule permission, and the
                    ' expense fee schedule option follows expense fee schedule permission.
                    .optSFS.Enabled = gi_FeeScheduleSec(1)
                    .optEFS.Enabled = gi_FeeScheduleExpSec(1)

                    ' The option matching the clicked key is checked. The plain "mnuChange" key
                    ' lands in Case Else and preselects the activity option.
                    Select Case e.Tool.Key
                        Case "mnuChangeEmployeeID"
                            .optEmp.Checked = True
                        Case "mnuChangeVendorID"
                            .optVendor.Checked = True
                        Case "mnuChangeProjectID"
                            .optProj.Checked = True
                        Case "mnuChangeActivityID"
                            .optActivity.Checked = True
                        Case "mnuChangeExpenseID"
                            .optExpense.Checked = True
                        Case "mnuChangeSFSID"
                            .optSFS.Checked = True
                        Case "mnuChangeEFSID"
                            .optEFS.Checked = True
                        Case "mnuChangeBudgetID"
                            .optBudgetID.Checked = True
                        Case "mnuChangeEstimateID"
                            .optEstimateID.Checked = True
                        Case "mnuChangeClientID"
                            .optClient.Checked = True
                        Case Else

                            .optActivity.Checked = True
                    End Select
                    .BringToFront()

                    ' Focus is requested on the old-ID box before ShowDialog, which blocks this
                    ' handler until frmChange closes.
                    .cmbOldID.Focus()
                    .ShowDialog()

                End With
                Exit Sub

        End Select


    End Sub

End Class
