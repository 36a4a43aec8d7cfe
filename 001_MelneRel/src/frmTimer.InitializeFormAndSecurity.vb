Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Spell
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Math
Imports System.IO
Imports Microsoft.Win32
Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region "Variables"

    Public Shared Property NoRecords() As Boolean
        Get
            Return _NoRecords
        End Get
        Set(ByVal Value As Boolean)
            _NoRecords = Value
        End Set
    End Property

    Public Shared Property InstanceIsOn() As Boolean
        Get
            Return _InstanceIsOn
        End Get
        Set(ByVal Value As Boolean)
            _InstanceIsOn = Value
        End Set
    End Property

    'Arrays for SQL strings

#End Region
    Private Sub InitializeForm()
        fs_handle = Me.Handle.ToString()

        Try

            ' fp_SetTimerSecurity throws CustomException when access is denied or another timer is
            ' open; the catch below closes the form before any data is loaded.
            fp_SetTimerSecurity()
            Call fp_AssignToolTips()

        Catch ex As CustomException 'may come out of watchdog timer
            ' Only CustomException is caught here; any other exception from the security or
            ' tooltip setup passes to the caller.
            Me.Close()
            Exit Sub
        End Try

        Dim cmd As System.Data.OleDb.OleDbCommand
        cmd = New System.Data.OleDb.OleDbCommand
        Dim ls_Temp As String

        Try

            Call gp_cnGlobal(True)
            f_TEInsertCmd.Connection = cnGlobal
            f_TESelectCmd.Connection = cnGlobal
            f_TEDelCmd.Connection = cnGlobal
            f_TEUpdateCmd.Connection = cnGlobal

            ' The WHERE 1=2 condition returns no rows, so this Fill loads only the TimeEntry
            ' columns for new entries.
            ls_Temp = "SELECT TimeEntry.* FROM TimeEntry WHERE 1=2;"

            f_daTimeEntry.SelectCommand.CommandText = ls_Temp
            f_daTimeEntry.SelectCommand.Connection = cnGlobal
            f_daTimeEntry.SelectCommand.CommandType = CommandType.Text
            f_daTimeEntry.Fill(f_dsTimeEntry, "TimeEntry")

            txtTime.Text = "0"

            ls_Temp = GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "ALLOW_ZEROHOUR_ENTRY")
            If ls_Temp.Trim = "" Then ls_Temp = "0"
            ' Under Option Strict Off the string converts to Boolean: "0" or empty gives False, a
            ' nonzero number gives True, and any other text throws into the handler below.
            fb_ALLOW_ZERO_TIME_ENTRY = ls_Temp

            chkShowVendors.CheckState = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "chkShowVendors", "0"))

            'Define the Select part of our query statement to Employee table that will be used throughout the module.
            fs_Select(2) = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpCostRate*OverheadFactor AS EmpCostRate, EmpBillRate, EmpOTBillRate, EmpOTCostRate*OverheadFactor AS EmpOTCostRate,IsSub "

            'Define the From part of our query statement to Employee table that will be used throughout the module.
            fs_From(2) = "FROM Employee "

            'With watchdog timer role assigned, only show the current users name.
            If gi_TimerSec(3) = 0 Then
                'check role assigned
                fs_Where(2) = " WHERE (Employee.Status = 'Active') AND EmployeeID ='" & Replace(gs_UserID, "'", "''") & "' "
            Else
                ' fs_Where(2) from fp_SetTimerSecurity is replaced here. A gi_TimerSec(3) of zero
                ' limits the list to the current user; otherwise all active employees are listed.
                fs_Where(2) = "WHERE (Employee.Status = 'Active') "
            End If
            'flag to show vendors
            If Not chkShowVendors.Checked Then
                ' Vendors are hidden unless they are also flagged as users. The leading space
                ' keeps the clause apart from the WHERE text.
                fs_Where(2) = fs_Where(2) + " AND (isSub<> -1 or BQUser = -1) "
            End If


            ls_Temp = CStr(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "rsEmpSort", "1"))
            Select Case ls_Temp
                Case "1"
                    fs_Orderby(2) = " ORDER BY EmployeeID "
                Case "2"
                    fs_Orderby(2) = " ORDER BY EmpLName "
                Case Else
                    ' Any sort setting other than "1" or "2" leaves out ORDER BY, so rows come
                    ' back in provider order.
                    fs_Orderby(2) = ""
            End Select

            'Define the Select part of our query statement to Project table that will be used throughout the module.
            fs_Select(3) = "SELECT Project.ProjectID,Project.ProjectCode,Project.ProjectPhase, Project.ProjectName,Project.FSID,Project.AutoApproveTE,"
            fs_Select(3) = fs_Select(3) & " Project.BudgetID,Project.Use_ACfromBudgetOnly,Project.Use_EmpfromBudgetOnly,ACRateSwitch,ProjectConAmt,"
            fs_Select(3) = fs_Select(3) & " Project.ProjectConType, Project.StopatLimit,Calc_TotalLaborBillAmtWOExtra,Calc_TotNonReimbExpCost,Client.ClientID, Client.ClientLName,Client.ClientFName,Project.FSID2"

            'Define the From part of our query statement to Project table that will be used throughout the module.
            fs_From(3) = " FROM Project INNER JOIN Client ON Project.ClientID = Client.ClientID "
            fs_Where(3) = "WHERE  (ProjectStatus <> 'Completed' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Hold' and ProjectStatus <> 'Main') "

            ls_Temp = CStr(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "rsProjectSort", "1"))
            Select Case ls_Temp
                Case "1"
                    fs_Orderby(3) = "ORDER BY ProjectID "
                Case "2"
                    fs_Orderby(3) = "ORDER BY ProjectName "
                Case Else
                    fs_Orderby(3) = ""
            End Select

            'Define the Select part of our query statement to Activity table that will be used throughout the module.
            fs_Select(1) = "SELECT Activity.* "

            'Define the From part of our query statement to Activity table that will be used throughout the module.
            fs_From(1) = " FROM Activity "

            'Define the Where part of our query statement to Activity table that will be used throughout the module.
            fs_Where(1) = " WHERE IsInActive <> -1 " 'show active activities only
            ' The activity filter applies only with security on, employee control not skipped, and
            ' a user other than SUPERVISOR. ToUpper makes that name check case-insensitive.
            If Not fb_SkipEmployeeControl And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                'filter activities using employeecontrols table and current user
                fs_Where(1) = fs_Where(1) & " AND (ActivityID IN(SELECT ControlID FROM EmployeeControl WHERE ControlType=2 AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "')) "
            End If
            ls_Temp = CStr(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "rsACSort", "1"))
            Select Case ls_Temp
                Case "1"
                    fs_Orderby(1) = "ORDER BY ActivityID "
                Case "2"
                    fs_Orderby(1) = "ORDER BY ActivityDescription "
                Case Else
                    fs_Orderby(1) = ""
            End Select

            ls_Temp = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"
            f_daCommon = New System.Data.OleDb.OleDbDataAdapter(ls_Temp, cnGlobal)
            f_daCommon.SelectCommand.CommandText = ls_Temp

            ' The same adapter is reused by swapping CommandText; each Fill writes its own table
            ' in f_dsCommon. FSDetail is loaded unfiltered.
            f_daCommon.Fill(f_dsCommon, "AC")

            ls_Temp = "SELECT * FROM FeeScheduleDetail;"
            f_daCommon.SelectCommand.CommandText = ls_Temp
            f_daCommon.Fill(f_dsCommon, "FSDetail")

            ' This runs after every fs_Select, fs_From, fs_Where and fs_Orderby part above has
            ' been set.
            Call fp_PopulateDropDownCombos()

            Me.Enabled = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call fp_AutoSaveGet()

            Call fp_TimeIncr()

            'Load Memo Font and Font size

            ls_Temp = GetRegistrySettings.gf_GetSettings("", "MEMO_FONT")
            If VB.Trim(ls_Temp) = "" Then
                ls_Temp = "Arial"
            End If
            gs_MemoFont = ls_Temp
            'Show Toolbar memo font
            CType(TBSpell.Toolbars(0).Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Value = ls_Temp

            ls_Temp = GetRegistrySettings.gf_GetSettings("", "MEMO_FONT_SIZE")
            If VB.Trim(ls_Temp) = "" Then
                ls_Temp = "10"
            End If
            CType(TBSpell.Toolbars(0).Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text = ls_Temp
            gs_MemoFontSize = ls_Temp

            ls_Temp = GetRegistrySettings.gf_GetSettings("", "ALLOW_CHANGE_MEMO_FONT")
            If VB.Trim(ls_Temp) <> "" Then
                ' A value of 1 disables both font tools, any other integer enables them, and an
                ' empty setting leaves them as they are.
                If CInt(ls_Temp) = 1 Then 'disable font changes
                    TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = False
                    TBSpell.Toolbars(0).Tools("kFontSize").SharedProps.Enabled = False
                Else
                    TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = True
                    TBSpell.Toolbars(0).Tools("kFontSize").SharedProps.Enabled = True
                End If
            End If

        Catch ex As Exception
            ' An exception skips every remaining step of this block, but the labels below are
            ' still displayed.
            gp_ExceptionHandler(ex, False, True)
        End Try

        cmd.Connection = Nothing
        cmd = Nothing

        fp_DisplayCustomLabels()

    End Sub

    '- Sets security levels on this form
    Private Sub fp_SetTimerSecurity()

        Dim lChildForm As frmTimer ' Empty form object.
        fbAllowLog = True
        InstanceIsOn = False
        NoRecords = False

        ' With security off every tool stays at its default and fb_SkipEmployeeControl is not set.
        ' The activity filter also requires gb_SecurityOn, so it does not apply then.
        If Not gb_SecurityOn Then
            NoRecords = False
            InstanceIsOn = False
            Exit Sub
        Else

            ' A gi_TimerSec(0) of zero means no access; the thrown CustomException makes
            ' InitializeForm close the form.
            If gi_TimerSec(0) = 0 And gb_SecurityOn = True Then
                MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                NoRecords = True
                InstanceIsOn = False
                Throw New CustomException()
            End If
            'Disable the menues that perform Log, Start, Update functions
            TB.Tools.Item("kLog").SharedProps.Enabled = False
            TB.Tools.Item("kStart").SharedProps.Enabled = False

            chkBill.Enabled = True
            txtTime.ReadOnly = False

            If gi_TimerSec(1) = 1 And gb_SecurityOn = True Then
                TB.Tools.Item("kLog").SharedProps.Enabled = True
                TB.Tools.Item("kStart").SharedProps.Enabled = True
                fbAllowLog = True 'user can use the log button
            Else
                TB.Tools.Item("kLog").SharedProps.Enabled = False
                TB.Tools.Item("kStart").SharedProps.Enabled = False
                fbAllowLog = False 'user can not use the log button
            End If


            If gi_TimerSec(3) = 0 And gb_SecurityOn = True Then
                ' Replace doubles single quotes for the SQL literal, so a user ID of a'b becomes
                ' 'a''b'.
                fs_Where(2) = " WHERE EmployeeID ='" & Replace(gs_UserID, "'", "''") & "'"
            Else
                fs_Where(2) = ""
            End If
            If gi_TimerSec(4) = 0 And gb_SecurityOn = True Then
                chkBill.Enabled = False
            End If
            If gi_TimerSec(5) = 0 And gb_SecurityOn = True Then
                txtTime.ReadOnly = True
            End If

            If gi_TimerSec(7) = 0 And gb_SecurityOn = True Then
                chkBhrs.Visible = False
            End If

            'Check for number of users paid for: if < 5 then show full unfiltered list of employees
            If gvi_NumOfPaidUsers < 5 Then
                fb_SkipEmployeeControl = True 'skips filtering in fs_Where
            Else
                If gi_TimerSec(8) = 0 And gb_SecurityOn = True Then
                    fb_SkipEmployeeControl = False 'does filtering in fs_Where
                Else
                    fb_SkipEmployeeControl = True 'skips filtering in fs_Where
                End If
            End If

            If gi_TimerSec(2) = 0 And gb_SecurityOn = True Then
                For Each lChildForm In mdlMain.Forms
                    ' Comparing handles skips this instance, and comparing names finds other timer
                    ' windows. InstanceIsOn is set to True to report that another timer is already
                    ' open.
                    If Handle.ToInt32 <> lChildForm.Handle.ToInt32 And Name = lChildForm.Name Then 'check for each form instance
                        System.Windows.Forms.MessageBox.Show("You are not allowed to run multiple timers.", "Security Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        NoRecords = True
                        InstanceIsOn = True
                        Throw New CustomException()
                    End If
                Next lChildForm
            End If

        End If
    End Sub

    ' Gets the time increments value from ini file.
    Private Sub fp_TimeIncr()

        Dim str_Setting As String
        Dim vl_Setting As Object

        'get time increment setting from ini file
        vl_Setting = GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "TIMEINCR")
        str_Setting = GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "B_HOURS_ONLY")
        If str_Setting.Trim = "" Then str_Setting = CStr(False)
        ' An empty setting counts as False. Text that CBool cannot convert throws, and the Try in
        ' InitializeForm handles it.
        flv_IsOnlyBHours = CBool(str_Setting)

        If vl_Setting <> "" Then
            ' The Object value converts to Double through late binding. Without a setting the
            ' increment is 0.25.
            fdbl_TimeIncr = vl_Setting
        Else
            fdbl_TimeIncr = 0.25
        End If

        vl_Setting = GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "TEDATELIMIT")
        If vl_Setting <> "" Then
            ' With no setting, entries may be dated up to 365 days back. A non-numeric value
            ' throws, which skips the font steps that follow in InitializeForm.
            fi_TEDateLimit = vl_Setting
        Else
            fi_TEDateLimit = 365
        End If
        vl_Setting = GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "TEDATELIMITFORWARD")
        If vl_Setting <> "" Then
            fi_TEDateFutureDays = vl_Setting
        Else
            ' With no setting, entries may be dated up to 365 days ahead.
            fi_TEDateFutureDays = 365
        End If
    End Sub

    Private Sub fp_CheckForFeeSchedule()
        Dim ls_Emp As String
        Dim ls_Proj As String
        Dim ls_AC As String
        Dim ls_FS As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ls_Emp = VB.Trim(cmbEmp.Text) & ""
        ls_Proj = VB.Trim(cmbProj.Text) & ""
        ls_AC = VB.Trim(cmbAC.Text) & ""
        ls_FS = VB.Trim(fs_CurrProjFS) & ""
        ' The fee schedule is checked only when employee, project, activity and the current
        ' project's fee schedule are all non-empty.
        If ls_Emp <> "" And ls_Proj <> "" And ls_AC <> "" And ls_FS <> "" Then
            Call fp_FeeSchedCheck()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
