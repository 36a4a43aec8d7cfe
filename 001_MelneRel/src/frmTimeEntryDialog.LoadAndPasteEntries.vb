' Shows one of two option panels and loads their lists from the database, depending on DialogType.
' "PASTE" and "TEPASTE" show the paste panel, and "CHANGE" shows the bulk-change panel. Load
' builds OleDb queries against Project, Employee and EmployeeGroup, narrowed by the global
' security settings, and binds the results to the Infragistics combos. Checkbox and combo handlers
' keep the chosen options consistent with each other. The OK handlers check dates and the write-up
' value, set OKClicked to True and close the form, while Cancel sets it to False. DialogType must
' be set before the form loads, because Load branches on it once.
Option Strict Off
Option Explicit On
Imports BQCCProcess90
Imports System.Data.OleDb
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinToolbars.ToolBase
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Shared
Imports Microsoft.Win32
Imports C1.Win.C1Spell
Imports BQ.TimeCard.SBAIntegration
Imports BQ

Partial Public Class frmTimeEntryDialog
    Inherits System.Windows.Forms.Form
#Region "Public Properties"
    ''' <summary>
    ''' Stores a caller tag in m_CalledFrom; nothing in this form reads it back.
    ''' </summary>
    Public Property CalledFrom() As String
        Get
            CalledFrom = m_CalledFrom
        End Get
        Set(ByVal Value As String)
            m_CalledFrom = Value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the OKClick field. Both OK handlers set it to True only after their checks pass,
    ''' and both Cancel handlers set it to False.
    ''' </summary>
    Public Property OKClicked() As Boolean
        Get
            OKClicked = OKClick
        End Get
        Set(ByVal Value As Boolean)
            OKClick = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by Load to pick the panel. A value other than "PASTE", "TEPASTE" or "CHANGE" shows
    ''' neither panel, loads nothing, and only clears fb_IsLoading.
    ''' </summary>
    Public Property DialogType() As String
        Get
            DialogType = m_DialogType
        End Get
        Set(ByVal Value As String)
            m_DialogType = Value
        End Set
    End Property
#End Region

#Region "Private Functions and Sub Routines"

    ''' <summary>
    ''' Returns True when at least one Project row has this ProjectID. If an error occurs, the
    ''' handler reports it and the function returns the Boolean default of False. A count above
    ''' 32767 would overflow CShort and take that same path.
    ''' </summary>
    Private Function IsDuplicateProjectID(ByVal ID As String) As Boolean
        On Error GoTo Err_IsDuplicateProjectID
        Dim SQL As String
        Dim cmd As OleDbCommand
        Dim count As Short

        Call gp_cnGlobal(True)
        SQL = "SELECT Count(ProjectID) FROM Project WHERE ProjectID=?;"
        cmd = New OleDbCommand(SQL, cnGlobal)
        ' A Nothing ID is sent as an empty string, so the positional "?" parameter always has a
        ' value.
        cmd.Parameters.AddWithValue("?", If(ID, ""))
        count = CShort(cmd.ExecuteScalar())
        If count > 0 Then
            IsDuplicateProjectID = True
        Else
            IsDuplicateProjectID = False
        End If
        Exit Function
Err_IsDuplicateProjectID:
        MyErrNumber = Err.Number
        MyErrDescription = ErrorToString()

        ' After gp_ErrHandler runs, Err.Number is restored to the saved number. The function
        ' result is never set on this path, so it stays False.
        Call gp_ErrHandler(MyErrNumber, MyErrDescription, "frmTimeEntryDialog_IsDuplicateProjectID", False, True)
        Err.Number = MyErrNumber

    End Function

    ''' <summary>
    ''' Uses one DataSet for every list, with one table per query: "Proj", "Emp" and, for paste,
    ''' "EG". A single adapter is reused by swapping its CommandText.
    ''' </summary>
    Private Sub frmTimeEntryDialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim ds As New DataSet()  'add code as we load the values
        Dim SQL As String
        Dim da As OleDbDataAdapter
        Dim fb_ShowDataSecurityFlags As Boolean

        'BEGIN - Show / Hide Data Security Flags CR#12163

        fb_ShowDataSecurityFlags = True

        ' Data security flags are shown when there are fewer than 5 paid users or the time entry
        ' security entry at index 22 is 1. Otherwise they are hidden, and this controls whether
        ' the project list is filtered per user below.
        If gvi_NumOfPaidUsers < 5 Then
            fb_ShowDataSecurityFlags = True
        ElseIf gi_TimeEntrySec(22) = 1 Then
            fb_ShowDataSecurityFlags = True
        Else
            fb_ShowDataSecurityFlags = False
        End If

        ' Paste mode: the form is resized to the paste panel plus a small margin, so the hidden
        ' change panel does not add to its size.
        If (DialogType = "PASTE" Or DialogType = "TEPASTE") Then
            pnlPasteTEs.Visible = True
            pnlPasteTEs.BringToFront()
            Me.Width = pnlPasteTEs.Width + 10
            Me.Height = pnlPasteTEs.Height + 30
            cmdPasteOK.Text = "&OK"
            cmdPasteCancel.Text = "&Cancel"

            Try
                SQL = "SELECT ProjectID, ProjectName "
                SQL = SQL & "FROM Project "

                ' The join is added only when all three hold: flags are hidden, security is on,
                ' and the user is not SUPERVISOR (compared in upper case). For example, with 10
                ' paid users, index 22 set to 0, security on and user "jdoe", only active projects
                ' listed in EmployeeControl with ControlType 1 for "jdoe" are returned.
                If (fb_ShowDataSecurityFlags = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR") Then
                    'BEGIN Check if Security is On
                    SQL = SQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = ?) EC "
                    SQL = SQL & "ON Project.ProjectID = EC.ControlID "
                End If

                SQL = SQL & "WHERE (ProjectStatus = 'Active')"
                da = New OleDbDataAdapter(SQL, gs_ConnectString)
                ' The user parameter is added only when the join put a "?" into the SQL, so the
                ' parameter count matches the placeholders.
                If SQL.Contains("?") Then da.SelectCommand.Parameters.AddWithValue("?", If(gs_UserID, ""))
                da.Fill(ds, "Proj")
                Me.cmbPasteProjID.DataSource = ds.Tables("Proj")

                SQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpBillRate, EmpCostRate,IsSub "
                SQL = SQL & "FROM Employee "

                Dim FormName As String

                If DialogType = "TEPASTE" Then
                    FormName = frmTimeCard.DefInstance.Name
                Else
                    FormName = frmExpLog.DefInstance.Name
                End If

                SQL = SQL & "WHERE (Status = 'Active' OR Status IS NULL) "

                ' For TEPASTE the time entry security array decides this, and for PASTE the
                ' expense log array does. A 0 at index 4 limits the employee list to the current
                ' user.
                If DialogType = "TEPASTE" Then
                    If gi_TimeEntrySec(4) = 0 Then
                        SQL = SQL & "AND  EmployeeID = ? "
                    End If
                Else
                    If gi_ExpLogSec(4) = 0 Then
                        SQL = SQL & "AND  EmployeeID = ? "
                    End If
                End If

                da.SelectCommand.CommandText = SQL
                ' The project query may have left a user parameter on the shared SelectCommand.
                ' Without this Clear, the employee query would carry a stale parameter.
                da.SelectCommand.Parameters.Clear()
                If SQL.Contains("?") Then da.SelectCommand.Parameters.AddWithValue("?", If(gs_UserID, ""))
                da.Fill(ds, "Emp")
                Me.cmbPasteEmpID.DataSource = ds.Tables("Emp")

                ' Reset so that the Length test below decides whether employee groups get loaded
                ' at all.
                SQL = ""

                ' A user limited to their own entries cannot paste to a group or ignore
                ' duplicates. Those controls are disabled and no group query is built. Otherwise,
                ' active groups that are not vendor groups are selected.
                If DialogType = "TEPASTE" Then
                    If gi_TimeEntrySec(4) = 0 Then
                        cmbPasteEG.Enabled = False
                        chkPasteEG.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkPasteEG.Enabled = False
                        chkIgnoreDupes.Enabled = False
                    Else
                        SQL = "SELECT EmployeeGroup.EGID,EmployeeGroup.EGName FROM EmployeeGroup WHERE (IsVendorGroup=0 OR IsVendorGroup IS NULL) AND isInactive<>-1;"
                    End If
                Else
                    If gi_ExpLogSec(4) = 0 Then
                        cmbPasteEG.Enabled = False
                        chkPasteEG.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkPasteEG.Enabled = False
                        chkIgnoreDupes.Enabled = False
                    Else
                        SQL = "SELECT EmployeeGroup.EGID,EmployeeGroup.EGName FROM EmployeeGroup WHERE (IsVendorGroup=0 OR IsVendorGroup IS NULL) AND isInactive<>-1;"
                    End If
                End If

                ' When no group query was built, cmbPasteEG keeps no data source, which is
                ' consistent with it being disabled above.
                If (SQL.Length > 0) Then
                    da.SelectCommand.CommandText = SQL
                    da.SelectCommand.Parameters.Clear()
                    da.Fill(ds, "EG")
                    Me.cmbPasteEG.DataSource = ds.Tables("EG")
                End If

                ' Allows at most three digits; txtIncrDay_KeyPress also filters the keys typed.
                txtIncrDay.MaxLength = 3
                ' Captions use element 0 of the custom label arrays, so renamed entities show
                ' their custom names.
                Me.chkPasteProjID.Text = gs_Project_CusLabels(0) & " ID to: "
                Me.chkPasteEmpID.Text = gs_Employee_CusLabels(0) & " ID to:"
                Me.Text = "Paste " & gs_TimeEntry_CusLabels(0)
                Me.chkPasteEG.Text = gs_Employee_CusLabels(0) & " Group to:"
            Catch excep As Exception
                ' Any failure above shows this message and leaves the form open with whatever
                ' lists were already bound.
                MessageBox.Show("An Unknown Error Occured while Loading Special Paste Screen" & vbNewLine & _
                                "Error: " & excep.Message & vbNewLine & "Please Contact Technical Support for Assistance.", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs on success and on error alike. da holds Nothing when the failure came
                ' before the adapter was created, which the IsNot check covers.
                If da IsNot Nothing Then da.Dispose()
                da = Nothing
            End Try
        ElseIf DialogType = "CHANGE" Then
            Try
                ' Change mode: the spell checker gets exactly one custom dictionary, CustDict.txt
                ' in AppPath, and wavy blue underlines while typing.
                C1Spell1.CustomDictFilesCount = 1
                C1Spell1.CustomDictFiles(0) = AppPath & "\CustDict.txt"
                C1Spell1.UnderlineStyle = UnderlineStyleEnum.Wavy
                C1Spell1.UnderlineColor = Color.Blue 'The color of the spelling error line
                C1Spell1.TypingErrorAction = TypingErrorActionEnum.HighlightIncorrectWordOnTyping

                ' A flag caption changes only when its custom label is not Nothing; otherwise the
                ' designer text stays.
                If gs_TimeEntry_CusLabels(1) IsNot Nothing Then
                    chkSetFlag1.Text = "Change " & gs_TimeEntry_CusLabels(1) & " to:"
                End If
                If gs_TimeEntry_CusLabels(2) IsNot Nothing Then
                    chkSetFlag2.Text = "Change " & gs_TimeEntry_CusLabels(2) & " to:"
                End If
                If gs_TimeEntry_CusLabels(3) IsNot Nothing Then
                    chkSetFlag3.Text = "Change " & gs_TimeEntry_CusLabels(3) & " to:"
                End If

                Dim ls_RegValue As String
                ' The size box text is preset to "10" before the registry value below is assigned
                ' to it.
                CType(TBSpell.Tools.Item("kFontSize"), ComboBoxTool).Text = "10"

                ' The memo font comes from the registry, with "Arial" when the value is blank. It
                ' is copied into gs_MemoFont and ls_fontName for building the Font below.
                ls_RegValue = GetRegistrySettings.gf_GetSettings("", "MEMO_FONT")
                If Trim(ls_RegValue) = "" Then ls_RegValue = "Arial"
                CType(TBSpell.Tools.Item("kFontList"), FontListTool).Value = ls_RegValue
                gs_MemoFont = ls_RegValue
                ls_fontName = gs_MemoFont

                ' A blank size falls back to "10". For example, "12" gives li_fontsize 12 and an
                ' Arial 12 regular memo. A non-numeric value makes CInt throw, which lands in the
                ' Catch.
                ls_RegValue = GetRegistrySettings.gf_GetSettings("", "MEMO_FONT_SIZE")
                If Trim(ls_RegValue) = "" Then ls_RegValue = "10"
                CType(TBSpell.Tools.Item("kFontSize"), ComboBoxTool).Value = ls_RegValue
                gs_MemoFontSize = ls_RegValue
                li_fontsize = CShort(CInt(gs_MemoFontSize))

                txtMemo.Font = New Font(ls_fontName, li_fontsize, FontStyle.Regular)

                ' A blank value leaves both font tools in their current state. A value of 1
                ' disables them and any other number enables them; a non-numeric value throws in
                ' CInt.
                ls_RegValue = GetRegistrySettings.gf_GetSettings("", "ALLOW_CHANGE_MEMO_FONT")

                If Trim(ls_RegValue) <> "" Then
                    If CInt(ls_RegValue) = 1 Then
                        TBSpell.Tools.Item("kFontList").SharedProps.Enabled = False
                        TBSpell.Tools.Item("kFontSize").SharedProps.Enabled = False
                    Else
                        TBSpell.Tools.Item("kFontList").SharedProps.Enabled = True
                        TBSpell.Tools.Item("kFontSize").SharedProps.Enabled = True
                    End If
                End If

                pnlChange.Visible = True
                pnlChange.BringToFront()
                Me.Width = pnlChange.Width + 10
                Me.Height = pnlChange.Height + 35

                cmdChHelp.Text = "&Help"
                cmdChOK.Text = "&OK"
                cmdChCancel.Text = "&Cancel"

                ' The date defaults to today, but chkChDate is unchecked at the end of this block,
                ' so the date applies only if the user ticks it.
                cmbChDate.Value = Today

                SQL = "SELECT ProjectID, ProjectName "
                SQL = SQL & "FROM Project "

                ' Same per-user project filter as in paste mode, and it depends on the same three
                ' conditions.
                If (fb_ShowDataSecurityFlags = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR") Then
                    'BEGIN Check if Security is On
                    SQL = SQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = ?) EC "
                    SQL = SQL & "ON Project.ProjectID = EC.ControlID "
                End If

                SQL = SQL & "WHERE (ProjectStatus = 'Active')"
                da = New OleDbDataAdapter(SQL, gs_ConnectString)
                If SQL.Contains("?") Then da.SelectCommand.Parameters.AddWithValue("?", If(gs_UserID, ""))
                da.Fill(ds, "Proj")
                Me.cmbChProj.DataSource = ds.Tables("Proj")

                SQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI,IsSub "
                SQL = SQL & "FROM Employee "
                SQL = SQL & "WHERE (Status = 'Active' OR Status IS NULL)"
                ' When frmTimeCard.DefInstance.fiUDRIUrTEs is not False, the employee list is
                ' narrowed to the current user through the "?" parameter.
                If frmTimeCard.DefInstance.fiUDRIUrTEs <> False Then
                    SQL = SQL & "AND  EmployeeID = ? "
                End If
                da.SelectCommand.CommandText = SQL
                ' Clears the project query's user parameter so that only the employee filter's
                ' parameter, if any, is bound.
                da.SelectCommand.Parameters.Clear()
                If SQL.Contains("?") Then da.SelectCommand.Parameters.AddWithValue("?", If(gs_UserID, ""))
                da.Fill(ds, "Emp")
                Me.cmbChEmp.DataSource = ds.Tables("Emp")
                ' Bound directly to the "AC2" table already held in the time card's dataset rather
                ' than queried again, so this combo shows that table's current rows.
                Me.cmbChAC.DataSource = frmTimeCard.DefInstance.dsTC.Tables("AC2")

                ' Limits the description to the MaxLength of the TEDescription column in the time
                ' card's dataTESch table, keeping typed text within that column's limit.
                txtDesc.MaxLength = frmTimeCard.DefInstance.dsTC.Tables("dataTESch").Columns("TEDescription").MaxLength

                Me.chkChProjID.Text = gs_Project_CusLabels(0) & " ID to:"
                ' The employee caption has its own empty Try, so a failure here does not skip the
                ' rest of the setup.
                Try
                    Me.chkChEmp.Text = gs_Employee_CusLabels(0) & " ID to:"
                Catch excep As Exception

                End Try

                Me.chkChAC.Text = gs_ActivityCode_CusLabels(0) & " ID to:"

                ' Each tax caption is replaced only when its custom label is non-empty.
                If gs_ActivityCode_CusLabels(1) <> "" Then
                    Me.chkChTax1.Text = gs_ActivityCode_CusLabels(1) & " to:"
                End If
                If gs_ActivityCode_CusLabels(2) <> "" Then
                    Me.chkChTax2.Text = gs_ActivityCode_CusLabels(2) & " to:"
                End If
                If gs_ActivityCode_CusLabels(3) <> "" Then
                    Me.chkChTax3.Text = gs_ActivityCode_CusLabels(3) & " to:"
                End If

                ' The post option stays usable only when security index 6 is 1, and the billable
                ' option only when index 7 is 1.
                If gi_TimeEntrySec(6) <> 1 Then
                    chkSetPost.Enabled = False
                    pnlPost.Enabled = False
                End If

                If gi_TimeEntrySec(7) <> 1 Then
                    pnlBillable.Enabled = False
                    chkSetBillable.Enabled = False
                End If

                chkChDate.CheckState = System.Windows.Forms.CheckState.Unchecked

            Catch excep As Exception
                MessageBox.Show("An Unknown Error Occured while Loading Change Screen" & vbNewLine & _
                                "Error: " & excep.Message & vbNewLine & "Please Contact Technical Support for Assistance.", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If da IsNot Nothing Then da.Dispose()
                da = Nothing
            End Try


        End If
        ' Cleared after either branch, including when a branch ended in its Catch.
        fb_IsLoading = False

    End Sub

    ''' <summary>
    ''' Captions follow the column order of the change-mode employee query: ID, last name, first
    ''' name, MI. IsSub is found by name and shown as a checkbox.
    ''' </summary>
    Private Sub cmbChEmp_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbChEmp.InitializeLayout

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Last Name"
            .Columns(2).Header.Caption = "First Name"
            .Columns(3).Header.Caption = "MI"
            .Columns(3).Width = 40
            .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("IsSub").Header.Caption = "Sub"
            .Columns("IsSub").Width = 35
            e.Layout.Override.HeaderAppearance.TextHAlign = HAlign.Left
        End With

        'apply color scheme here
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Same approach as IsDuplicateProjectID: returns True when any Activity row matches the ID,
    ''' and False on error after reporting it.
    ''' </summary>
    Private Function IsDuplicateActivityCode(ByVal ID As String) As Boolean
        On Error GoTo Err_IsDuplicateActivityCode
        Dim SQL As String
        Dim cmd As OleDbCommand
        Dim count As Short

        Call gp_cnGlobal(True)
        SQL = "SELECT Count(*) FROM Activity WHERE ActivityID=?;"
        cmd = New OleDbCommand(SQL, cnGlobal)
        cmd.Parameters.AddWithValue("?", If(ID, ""))
        count = CShort(cmd.ExecuteScalar())
        If count > 0 Then
            IsDuplicateActivityCode = True
        Else
            IsDuplicateActivityCode = False
        End If
        Exit Function
Err_IsDuplicateActivityCode:
        MyErrNumber = Err.Number
        MyErrDescription = ErrorToString()

        Call gp_ErrHandler(MyErrNumber, MyErrDescription, "frmTimeEntryDialog_IsDuplicateExpenseCode", False, True)

        Err.Number = MyErrNumber

    End Function




#End Region

    ''' <summary>
    ''' Keys on the paste combos are forwarded to gp_ddkeyup along with the combo itself.
    ''' </summary>
    Private Sub cmbPasteEmpID_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbPasteEmpID.KeyDown
        Call gp_ddkeyup(eventArgs, cmbPasteEmpID, True)
    End Sub

    Private Sub cmbPasteProjID_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbPasteProjID.KeyDown
        Call gp_ddkeyup(eventArgs, cmbPasteProjID, True)
    End Sub

    ''' <summary>
    ''' After gp_DoNumKeyPress, a KeyAscii of 0 counts as a rejected key. Marking the event handled
    ''' stops the character from being entered.
    ''' </summary>
    Private Sub txtIncrDay_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIncrDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call gp_DoNumKeyPress(txtIncrDay, KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtDecr_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDecr.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call gp_DoNumKeyPress(txtDecr, KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The project checkbox follows the combo: blank text unchecks it, and any text checks it.
    ''' </summary>
    Private Sub cmbPasteProjID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPasteProjID.TextChanged
        If cmbPasteProjID.Text.Trim = "" Then
            chkPasteProjID.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkPasteProjID.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' The employee and group paste targets exclude each other. Entering an employee clears the
    ''' group checkbox and the group text.
    ''' </summary>
    Private Sub cmbPasteEmpID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPasteEmpID.TextChanged
        If cmbPasteEmpID.Text.Trim = "" Then
            chkPasteEmpID.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkPasteEmpID.CheckState = System.Windows.Forms.CheckState.Checked
            chkPasteEG.Checked = False
            cmbPasteEG.Text = ""
        End If
    End Sub

    Private Sub cmdPasteCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPasteCancel.Click
        OKClicked = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' The date window is enforced only for users other than SUPERVISOR when security is on,
    ''' fbAllowBeyondSysTime is False and a paste date is entered. On a rejection the date resets to
    ''' today and the dialog stays open.
    ''' </summary>
    Private Sub cmdPasteOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPasteOK.Click

        ' With Resume Next, a runtime error in any statement below moves on to the next statement
        ' instead of leaving the sub.
        On Error Resume Next

        Dim msg As String = ""

        If gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn = True Then

            Dim iPastTday As Integer
            Dim iFutureTday As Integer

            iPastTday = fi_TEDateLimit
            iFutureTday = fi_TEDateFutureDays

            If fbAllowBeyondSysTime = False Then
                If calPasteDate.Text <> "" Then
                    ' The difference is positive for past dates and negative for future ones. For
                    ' example, with fi_TEDateLimit 30, a date 45 days ago gives 45, which is over
                    ' 30 and is refused. With fi_TEDateFutureDays 7, a date 10 days ahead gives
                    ' -10, and 10 is over 7, so it is also refused.
                    Dim iDayNo = DateDiff(DateInterval.Day, CDate(calPasteDate.Text), Today())

                    Select Case iDayNo
                        Case 0
                            'OK
                        Case Is > 0
                            'PAST
                            If iDayNo <= iPastTday Then
                                'OK
                            Else
                                msg = "Your security settings restrict you from deleting a time entry" & vbNewLine
                                msg &= "that is more than " & CStr(iPastTday) & " days old." & vbNewLine

                                MessageBox.Show(msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                ' Resetting the value fires calPasteDate_ValueChanged, which ticks
                                ' chkPasteDate.
                                calPasteDate.Value = Date.Today
                                Exit Sub
                            End If
                        Case Is < 0
                            'FUTURE
                            If (-iDayNo) <= iFutureTday Then
                                'OK
                            Else
                                msg = "Your security settings restrict you from deleting a time entry" & vbNewLine
                                msg &= "that is more than " & CStr(iFutureTday) & " days in advance." & vbNewLine

                                MessageBox.Show(msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                calPasteDate.Value = Date.Today
                                Exit Sub
                            End If
                    End Select
                End If
            End If
        End If


        OKClicked = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Any change to the paste date, made by the user or by code, turns the date option on.
    ''' </summary>
    Private Sub calPasteDate_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles calPasteDate.ValueChanged
        chkPasteDate.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

    Private Sub cmbPasteProjID_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPasteProjID.InitializeLayout, cmbChProj.InitializeLayout

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Description"
            .Columns(1).Width = 170
            e.Layout.Override.HeaderAppearance.TextHAlign = HAlign.Left
        End With

        'apply color scheme here
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    Private Sub chkPasteProjID_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkPasteProjID.KeyDown

        Call gp_ddkeyup(eventArgs, cmbPasteProjID, True)
    End Sub

    ''' <summary>
    ''' Decrement, increment and a fixed paste date exclude one another. Setting the other box to
    ''' False does not run that box's branch, so the two handlers do not loop.
    ''' </summary>
    Private Sub chkDecr_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDecr.CheckStateChanged
        If chkDecr.Checked = True Then
            chkIncrTE.Checked = False
            chkPasteDate.Checked = False
        End If
    End Sub

    Private Sub chkIncrTE_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncrTE.CheckStateChanged
        If chkIncrTE.Checked = True Then
            chkDecr.Checked = False
            chkPasteDate.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' A click with no employee text undoes the check. With text present, the group target is
    ''' cleared because the two targets exclude each other.
    ''' </summary>
    Private Sub chkPasteEmpID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPasteEmpID.Click

        If cmbPasteEmpID.Text.Trim.Length < 1 Then
            chkPasteEmpID.Checked = False
        Else
            chkPasteEG.Checked = False
            cmbPasteEG.Text = ""
        End If

    End Sub

    Private Sub chkPasteProjID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPasteProjID.Click

        If cmbPasteProjID.Text.Trim.Length < 1 Then
            chkPasteProjID.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Relies on the paste employee query's column order. Columns 4 and 5 are the bill and cost
    ''' rates and are hidden, and column 6 is IsSub, shown as a checkbox.
    ''' </summary>
    Private Sub cmbPasteEmpID_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPasteEmpID.InitializeLayout

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Last Name"
            .Columns(2).Header.Caption = "First Name"
            .Columns(3).Header.Caption = "MI"
            .Columns(3).Width = 40
            .Columns(4).Hidden = True
            .Columns(5).Hidden = True
            .Columns(6).Header.Caption = "Sub"
            .Columns(6).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        End With

        'apply color scheme here
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)


    End Sub

    ''' <summary>
    ''' The date check applies whenever chkChDate is ticked and the time card's fbAllowBeyondSysTime
    ''' is False. Only past dates are limited: with fi_TEDateLimit 30, a date 31 days back is
    ''' refused and reset to today.
    ''' </summary>
    Private Sub cmdChOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChOK.Click
        If chkChDate.Checked Then
            If Not frmTimeCard.DefInstance.fbAllowBeyondSysTime Then
                If DateDiff(DateInterval.Day, cmbChDate.Value, Now()) > frmTimeCard.DefInstance.fi_TEDateLimit Then
                    MsgBox("You cannot use a date older than " & frmTimeCard.DefInstance.fi_TEDateLimit & " days", MsgBoxStyle.Information, "Security Message")
                    cmbChDate.Value = Date.Today
                    Return
                End If
            End If
        End If

        If chkUpDown.Checked Then
            Dim tmpVal As String
            ' Blank input counts as "0". A trailing % marks a percentage, which must be numeric
            ' and not below -100: "-150%" is refused, while "25%" passes. Without %, the value is
            ' an amount that only needs to be numeric, so "-40" passes and "abc" is refused.
            tmpVal = IIf(txtWUDPercentage.Text.Trim = "", "0", txtWUDPercentage.Text.Trim)

            If tmpVal.EndsWith("%") Then
                tmpVal = tmpVal.Substring(0, tmpVal.Length - 1)
                If Not IsNumeric(tmpVal) Then
                    MessageBox.Show("Write-Up / Write Down % is incorrect", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                ElseIf Convert.ToSingle(tmpVal) < -100.0F Then
                    MessageBox.Show("You cannot Write down more than 100%", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            ElseIf Not IsNumeric(tmpVal) Then
                MessageBox.Show("Write-Up / Write Down Amount is incorrect", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        OKClicked = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes the dialog with OKClicked set to False.
    ''' </summary>
    Private Sub cmdChCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChCancel.Click
        OKClicked = False
        Me.Close()
    End Sub

End Class
