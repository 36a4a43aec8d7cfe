' Runs a message centre form in which the current user reads messages addressed to them (inbox),
' reviews messages they sent (outbox), and writes new messages, replies or forwards to chosen
' employees or to an employee group. Both lists are read from MessageTable into the shared dataset
' fo_dsMessage by fp_FloodMessageGrid, and activating a row loads that message's body. Sending
' inserts one MessageTable row per recipient and then refreshes the lists. The two fp_ResetToolBar
' overloads switch the toolbars and tabs between browse mode and send mode. The isForLoading flag
' keeps them from requerying until Load has finished, and the constructor's permission check
' decides whether DefInstance hands out a form at all.
Imports C1.Win.C1Spell
Imports System.Text
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Public Class frmMessage

#Region "Declaration"
    ''' <summary>
    ''' The member order matches the order in which Load adds items to cmbOnAction, so a member's
    ''' underlying value is also its combo index. For example, LOGS_IN is 6, which is the "Logs in"
    ''' item. InitializeRow also compares a row's saved MessageAction with this value.
    ''' </summary>
    Public Enum myMessageActionType

        DOES_BILLING
        USES_PAYMENT_SCREEN
        RUNS_REPORTS
        RECORDS_TIME
        RECORDS_EXPENSES
        UPON_OPENING_MASTER_RECORDS
        LOGS_IN
    End Enum

    ''' <summary>
    ''' Set to True by the Reply and Forward tools. It is cleared by fp_newMsgs and in the Finally
    ''' block of ff_SendMessage, so after any send attempt that reaches the insert the next message
    ''' counts as a new one.
    ''' </summary>
    Private IsFORWARD_OR_REPLY As Boolean = False
    ''' <summary>
    ''' Holds every table the form binds: MessageTable (inbox), MessageSendTable (outbox), Employee
    ''' (recipient drop-down) and EG (groups). It is disposed when the form closes.
    ''' </summary>
    Dim fo_dsMessage As New DataSet

    ''' <summary>
    ''' Becomes True after InitializeRow has auto-selected the first unread message that matches
    ''' _MessageAction, so no later row takes the selection.
    ''' </summary>
    Private bMsgSelected As Boolean = False
    ''' <summary>
    ''' Stays True until the last step of Load, so that fp_ResetToolBar does not requery the message
    ''' lists while the form is still being built.
    ''' </summary>
    Private isForLoading As Boolean = True
    ''' <summary>
    ''' Shared so that DefInstance can read the outcome of the permission check made inside the
    ''' constructor it has just called.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' An entry of zero in slot 0 of gi_MessageSec means the user may not open this module at
        ' all.
        If gi_MessageSec(0) = 0 Then
            Try
                System.Windows.Forms.MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fbAllowRead = False
                ' Throwing and catching at once just jumps to the close-and-exit path, so
                ' fp_GetFormBounds is skipped for a form that was refused.
                Throw New CustomException
            Catch ex As CustomException
                Me.Close()
                Exit Sub
            End Try
        Else
            fbAllowRead = True
        End If
        ' Restores the size, position or maximized state saved by frmMessage_Closed.
        fp_GetFormBounds()
    End Sub

#Region "Default Instance"

    ''' <summary>
    ''' A single cached instance that is shared by every caller of DefInstance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMessage
    ''' <summary>Property returning the default instance of frmMessage</summary>
    Public Shared Property DefInstance() As frmMessage
        Get

            ' A new form is built on first use, and again after the previous one has been closed
            ' and disposed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMessage()
                m_InitializingDefInstance = False
            End If
            ' When the constructor refused access, the cache is cleared and Nothing is returned,
            ' so callers must check for Nothing before they show the form.
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                Return m_vb6FormDefInstance
            Else
                Return m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal value As frmMessage)
            m_vb6FormDefInstance = value
        End Set
    End Property
    Private Shared m_InitializingDefInstance As Boolean

#End Region

    ''' <summary>
    ''' Defaults to 0 (DOES_BILLING) when callers never set it. Load uses it to preselect the action
    ''' combo, and InitializeRow uses it to pick an unread message.
    ''' </summary>
    Private _MessageAction As myMessageActionType

    Public WriteOnly Property MessageAction() As myMessageActionType
        Set(ByVal Value As myMessageActionType)
            _MessageAction = Value
        End Set
    End Property

    ''' <summary>
    ''' When this is non-empty at Load, the matching employee is preselected as recipient and the
    ''' action combo is set from _MessageAction.
    ''' </summary>
    Private _employeeID As String = String.Empty

    Public WriteOnly Property EmployeeID() As String
        Set(ByVal Value As String)

            _employeeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Overload for an outside toolbar manager, used by the pop-up menu. Unlike the other overload,
    ''' it always shows the inbox and outbox tabs and hides the compose tab whatever SendMode is.
    ''' When it refreshes the lists, it also keeps the user's row selection.
    ''' </summary>
    Public Sub fp_ResetToolBar(ByRef pTB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal SendMode As Boolean)
        Try

            pTB.Tools("kHelp").SharedProps.Visible = True
            pTB.Tools("kClose").SharedProps.Visible = True
            If SendMode Then

                pTB.Tools("kReply").SharedProps.Visible = False
                pTB.Tools("kSend").SharedProps.Visible = True
                pTB.Tools("kDelete").SharedProps.Visible = False
                pTB.Tools("kForward").SharedProps.Visible = False
                pTB.Tools("kMarkRead").SharedProps.Visible = False
                pTB.Tools("kMessages").SharedProps.Visible = True
                pTB.Tools("kSelAll").SharedProps.Visible = False
                pTB.Tools("kNew").SharedProps.Visible = False

            Else
                ' Under security, a non-SUPERVISOR user gets New shown, and Reply, Forward and
                ' Delete enabled, only when slot 1 of gi_MessageSec is non-zero. Anyone else gets
                ' the full browse set.
                If gb_SecurityOn = True And gs_UserID <> "SUPERVISOR" Then
                    pTB.Tools("kSend").SharedProps.Visible = False
                    pTB.Tools("kNew").SharedProps.Visible = gi_MessageSec(1)
                    pTB.Tools("kReply").SharedProps.Enabled = gi_MessageSec(1)
                    pTB.Tools("kForward").SharedProps.Enabled = gi_MessageSec(1)
                    pTB.Tools("kDelete").SharedProps.Enabled = gi_MessageSec(1)
                    pTB.Tools("kMessages").SharedProps.Visible = False
                    pTB.Tools("kSelAll").SharedProps.Visible = True

                Else
                    pTB.Tools("kReply").SharedProps.Visible = True
                    pTB.Tools("kSend").SharedProps.Visible = False
                    pTB.Tools("kDelete").SharedProps.Visible = True
                    pTB.Tools("kForward").SharedProps.Visible = True
                    pTB.Tools("kMarkRead").SharedProps.Visible = True
                    pTB.Tools("kMessages").SharedProps.Visible = False
                    pTB.Tools("kSelAll").SharedProps.Visible = True
                    pTB.Tools("kNew").SharedProps.Visible = True
                End If
            End If
            TabMessaging.Tabs("kNewMessage").Visible = False
            TabMessaging.Tabs("kInBox").Visible = True
            TabMessaging.Tabs("kOutBox").Visible = True
            ' During Load the lists are filled by Load itself, so no requery happens here.
            If isForLoading = False Then
                Dim sSelIDs As New System.Collections.ArrayList
                Dim sActiveID As String = ""
                Dim gRow As UltraGridRow
                ' Cell 0 is MessageID, the first column of the inbox query. IDs are captured
                ' because rebinding in fp_Msgs throws away the current selection.
                For Each gRow In gridMessage.Selected.Rows
                    sSelIDs.Add(gRow.Cells(0).Text)
                Next
                If Not gridMessage.ActiveRow Is Nothing Then
                    sActiveID = gridMessage.ActiveRow.Cells(0).Text
                End If
                Call fp_Msgs()
                ' Re-applies the remembered active row and selection by matching MessageID against
                ' the refreshed rows. IDs that have since been deleted simply match nothing.
                For Each gRow In gridMessage.Rows
                    If gRow.Cells(0).Text = sActiveID Then
                        gRow.Activated = True
                    End If
                    If sSelIDs.Contains(gRow.Cells(0).Text) Then
                        gRow.Selected = True
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overload for the form's own TB tools. Send mode shows only the compose tab, and browse mode
    ''' shows only the inbox and outbox tabs. After loading it refreshes the lists without restoring
    ''' any selection.
    ''' </summary>
    Public Sub fp_ResetToolBar(ByVal SendMode As Boolean)
        Try
            With TB
                .Tools("kHelp").SharedProps.Visible = True
                .Tools("kClose").SharedProps.Visible = True
                If SendMode Then
                    TabMessaging.Tabs("kNewMessage").Visible = True

                    TabMessaging.Tabs.Item("kInBox").Visible = False
                    TabMessaging.Tabs.Item("kOutBox").Visible = False

                    .Tools("kReply").SharedProps.Visible = False
                    .Tools("kSend").SharedProps.Visible = True
                    .Tools("kDelete").SharedProps.Visible = False
                    .Tools("kForward").SharedProps.Visible = False
                    .Tools("kMarkRead").SharedProps.Visible = False
                    .Tools("kMessages").SharedProps.Visible = True
                    .Tools("kSelAll").SharedProps.Visible = False
                    .Tools("kNew").SharedProps.Visible = False
                Else
                    TabMessaging.Tabs("kNewMessage").Visible = False
                    TabMessaging.Tabs.Item("kInBox").Visible = True
                    TabMessaging.Tabs.Item("kOutBox").Visible = True

                    ' Same security rule as the other overload: a restricted user's New, Reply,
                    ' Forward and Delete follow slot 1 of gi_MessageSec.
                    If gb_SecurityOn = True And gs_UserID <> "SUPERVISOR" Then
                        .Tools("kSend").SharedProps.Visible = False
                        .Tools("kNew").SharedProps.Visible = gi_MessageSec(1)
                        .Tools("kReply").SharedProps.Enabled = gi_MessageSec(1)
                        .Tools("kForward").SharedProps.Enabled = gi_MessageSec(1)
                        .Tools("kDelete").SharedProps.Enabled = gi_MessageSec(1)
                        .Tools("kMessages").SharedProps.Visible = False
                        .Tools("kSelAll").SharedProps.Visible = True

                    Else

                        .Tools("kReply").SharedProps.Visible = True
                        .Tools("kSend").SharedProps.Visible = False
                        .Tools("kDelete").SharedProps.Visible = True
                        .Tools("kForward").SharedProps.Visible = True
                        .Tools("kMarkRead").SharedProps.Visible = True
                        .Tools("kMessages").SharedProps.Visible = False
                        .Tools("kSelAll").SharedProps.Visible = True
                        .Tools("kNew").SharedProps.Visible = True
                    End If
                End If
                If isForLoading = False Then
                    Call fp_Msgs()
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Preselects the sender of the active inbox row as the reply recipient. If that sender is not
    ''' present in gridEmployee, no recipient is selected.
    ''' </summary>
    Private Sub fp_SelectEmpInDropDown()
        Dim stmp As String
        Dim i As Integer
        If (gridMessage.Rows.Count > 0) AndAlso Not gridMessage.ActiveRow Is Nothing Then
            ' Cell 2 is EmpFullName from the inbox query. It holds "SUPERVISOR" for the
            ' supervisor, or otherwise the sender's ID, a comma and the name.
            If gridMessage.ActiveRow.Cells(2).text.ToUpper = "SUPERVISOR" Then
                For i = 0 To gridEmployee.Rows.Count - 1
                    gridEmployee.Rows(i).Selected = False
                    gridEmployee.Rows(i).Cells("Selected").Value = False
                Next
                ' Uses the last grid row as the SUPERVISOR entry, which Load appends after the
                ' ordered employee rows.
                gridEmployee.GetRow(ChildRow.Last).Selected = True
                gridEmployee.GetRow(ChildRow.Last).Cells("Selected").Value = True
                gridEmployee.GetRow(ChildRow.Last).Activated = True
                txtEmp.Text = "SUPERVISOR"
            Else
                stmp = ""
                ' Takes the text before the first comma as the sender ID, so "E01, Ann Lee" gives
                ' "E01". When there is no comma, stmp stays empty, no row matches, every checkbox
                ' is cleared and txtEmp ends up blank.
                If gridMessage.ActiveRow.Cells(2).text.IndexOf(",") >= 0 Then
                    stmp = gridMessage.ActiveRow.Cells(2).text.Substring(0, gridMessage.ActiveRow.Cells(2).text.IndexOf(",")).Trim
                End If
                For i = 0 To gridEmployee.Rows.Count - 1
                    If stmp <> "" AndAlso stmp = gridEmployee.Rows(i).Cells(0).Text.Trim Then
                        ' The row selection and the "Selected" checkbox are set together, because
                        ' ff_SendMessage counts the checkbox cells.
                        gridEmployee.Rows(i).Selected = True
                        gridEmployee.Rows(i).Cells("Selected").Value = True
                    Else
                        gridEmployee.Rows(i).Selected = False
                        gridEmployee.Rows(i).Cells("Selected").Value = False
                    End If
                Next
                ' Activates the matched row and copies its ID into the recipient box. Without a
                ' match, the box is cleared.
                If gridEmployee.Selected.Rows.Count > 0 Then
                    gridEmployee.Selected.Rows(0).Activated = True
                    txtEmp.Text = gridEmployee.Selected.Rows(0).Cells(0).Text.Trim
                Else
                    txtEmp.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serves both the main toolbar and the pop-up menu, so every tool key behaves the same from
    ''' either.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick, tbrPopUp.ToolClick
        Dim toolkey As String
        Dim i As Integer
        toolkey = e.Tool.Key
        Select Case toolkey
            Case "kSelAll"
                ' Extended selection is needed so that every row can be selected.
                ' gridMessage_AfterCellActivate sets it back to Single on the next cell click.
                gridMessage.DisplayLayout.Override.SelectTypeRow = SelectType.Extended
                For i = 0 To gridMessage.Rows.Count - 1
                    gridMessage.Rows(i).Selected = True
                Next
            Case "kDelete"
                Call fp_DeleteMessage()
            Case "kReply"
                ' A reply always goes to individual recipients. The sender is preselected, and the
                ' old body is quoted beneath a "Reply" header.
                optEmp.Checked = True
                Call optSelEmp_Click(optEmp, New System.EventArgs)
                Call fp_SelectEmpInDropDown()
                txtNewMsg.Text = "Reply" & vbNewLine & _
                                 "---------------------------------------" & vbNewLine & txtViewMessage.Text
                ' Index 6 is the "Logs in" item added in Load.
                cmbOnAction.SelectedIndex = 6
                Call fp_ResetToolBar(True)
                IsFORWARD_OR_REPLY = True
            Case "kForward"
                ' A forward keeps the current recipient mode and choice. Only the body and the
                ' action are set, and the user picks the recipients.
                txtNewMsg.Text = "Forwarded Message" & vbNewLine & _
                              "---------------------------------------" & vbNewLine & txtViewMessage.Text
                Call fp_ResetToolBar(True)
                cmbOnAction.SelectedIndex = 6
                IsFORWARD_OR_REPLY = True
            Case "kHelp"
                cmdHelp_Click()
            Case "kClose"
                Me.Close()
            Case "kMarkRead"
                'Do Nothing
            Case "kSend"
                ' The tab events are turned off only while visibility is switched back to inbox
                ' and outbox, so those changes raise no tab events. The outbox then becomes the
                ' selected tab.
                TabMessaging.EventManager.AllEventsEnabled = False
                TabMessaging.Tabs("kInBox").Visible = True
                TabMessaging.Tabs("kOutBox").Visible = True
                TabMessaging.Tabs("kNewMessage").Visible = False
                TabMessaging.EventManager.AllEventsEnabled = True
                TabMessaging.SelectedTab = TabMessaging.Tabs("kOutBox")
                ' On success the lists are refreshed, so the new rows appear in the outbox. On
                ' failure the compose tab comes back with the text intact, so the user can correct
                ' it and resend.
                If ff_SendMessage(IsFORWARD_OR_REPLY) Then
                    Call fp_FloodMessageGrid()
                    Call fp_ResetToolBar(False)
                Else
                    TabMessaging.Tabs("kNewMessage").Visible = True
                    TabMessaging.Tabs("kInBox").Visible = False
                    TabMessaging.Tabs("kOutBox").Visible = False
                    TabMessaging.SelectedTab = TabMessaging.Tabs("kNewMessage")
                    Call fp_ResetToolBar(True)
                End If


            ' Opens the compose tab without clearing txtNewMsg or IsFORWARD_OR_REPLY; fp_newMsgs
            ' is the method that resets those.
            Case "kNew"
                TabMessaging.Tabs("kNewMessage").Visible = True
                TabMessaging.Tabs("kInBox").Visible = False
                TabMessaging.Tabs("kOutBox").Visible = False
                TabMessaging.SelectedTab = TabMessaging.Tabs("kNewMessage")
                Call fp_ResetToolBar(True)
            Case "kMessages"
                Call fp_ResetToolBar(False)
        End Select
    End Sub

    ''' <summary>
    ''' Public entry point for refreshing both message lists.
    ''' </summary>
    Public Sub fp_Msgs()
        fp_FloodMessageGrid()
    End Sub

    Public Sub fp_newMsgs()
        txtNewMsg.Text = ""
        IsFORWARD_OR_REPLY = False
    End Sub

    ''' <summary>
    ''' Builds a quoted IN list from the MessageID in cell 0 of each selected inbox row, doubling
    ''' any apostrophes. Two rows A and B give 'A','B' once the trailing comma is cut off. The grid
    ''' is then requeried, and the viewer is blanked when no messages remain.
    ''' </summary>
    Private Sub fp_DeleteMessage()
        Dim ls_SQL As String
        Dim str As String = ""
        Dim iCnt As Integer
        If gridMessage.Selected.Rows.Count > 0 Then
            For iCnt = 0 To gridMessage.Selected.Rows.Count - 1
                str = str & "'" & gridMessage.Selected.Rows(iCnt).Cells(0).text.Replace("'", "''") & "',"
            Next
            str = str.Substring(0, str.LastIndexOf(","))
            ls_SQL = "DELETE FROM MessageTable WHERE MessageID IN(" & str & ")"
            Call mdlGDatabase.gf_ExecuteQuery(ls_SQL, Nothing)
            Call fp_FloodMessageGrid()
            If gridMessage.Rows.Count < 1 Then
                txtViewMessage.Text = ""
            End If
        Else
            System.Windows.Forms.MessageBox.Show("Nothing Selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Fills two tables with the same five columns in the same order: ID, date, display name, read
    ''' flag and action. Cell indexes used elsewhere (0 for the ID, 2 for the name) and the hidden
    ''' columns set in InitializeLayout depend on that order. The inbox lists rows sent to the user,
    ''' and the outbox lists rows sent by the user.
    ''' </summary>
    Private Sub fp_FloodMessageGrid()
        Dim da As OleDb.OleDbDataAdapter
        Dim sSQL As String


        ' JET needs IIF and & for concatenation, while other providers use CASE and +. Otherwise
        ' the two texts match.
        If gs_DataProvider = "JET" Then
            sSQL = "SELECT MessageTable.MessageID, MessageTable.MessageDate, IIF(MessageTable.MessageFrom='SUPERVISOR',MessageTable.MessageFrom,(Employee.EmployeeID & ', ' & Employee.EmpFName & ' ' & Employee.EmpLName)) AS EmpFullName , MessageReaded,MessageAction FROM MessageTable LEFT JOIN Employee ON MessageTable.MessageFrom = Employee.EmployeeID WHERE MessageTable.MessageTo=?;"
        Else
            sSQL = "SELECT MessageTable.MessageID, MessageTable.MessageDate, (CASE WHEN MessageTable.MessageFrom='SUPERVISOR' THEN MessageTable.MessageFrom ELSE Employee.EmployeeID + ', ' + Employee.EmpFName + ' ' + Employee.EmpLName END ) AS EmpFullName , MessageReaded,MessageAction FROM MessageTable LEFT JOIN Employee ON MessageTable.MessageFrom = Employee.EmployeeID WHERE MessageTable.MessageTo=?;"
        End If

        da = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        ' OleDb binds ? placeholders by position, so the parameter name is only a label.
        da.SelectCommand.Parameters.AddWithValue("UserID", gs_UserID)
        ' Fill adds rows to an existing table, so the old rows are cleared first. Without this,
        ' each refresh would append a second copy of every message.
        If IsNothing(fo_dsMessage.Tables.Item("MessageTable")) = False Then
            fo_dsMessage.Tables.Item("MessageTable").Clear()
        End If
        da.Fill(fo_dsMessage, "MessageTable")
        gridMessage.DataSource = fo_dsMessage.Tables.Item("MessageTable")

        If gs_DataProvider = "JET" Then
            ' The outbox joins Employee on MessageTo, so the name shown is the recipient's. When
            ' the sender is SUPERVISOR, the raw MessageTo value is shown instead.
            sSQL = "SELECT MessageTable.MessageID, MessageTable.MessageDate, IIF(MessageTable.MessageFrom='SUPERVISOR',MessageTable.MessageTo,(Employee.EmployeeID & ', ' & Employee.EmpFName & ' ' & Employee.EmpLName)) AS EmpFullName , MessageReaded,MessageAction FROM MessageTable LEFT JOIN Employee ON MessageTable.MessageTo = Employee.EmployeeID WHERE MessageTable.MessageFrom=?;"
        Else
            sSQL = "SELECT MessageTable.MessageID, MessageTable.MessageDate, (CASE WHEN MessageTable.MessageFrom='SUPERVISOR' THEN MessageTable.MessageTo ELSE Employee.EmployeeID + ', ' + Employee.EmpFName + ' ' + Employee.EmpLName END ) AS EmpFullName , MessageReaded,MessageAction FROM MessageTable LEFT JOIN Employee ON MessageTable.MessageTo = Employee.EmployeeID WHERE MessageTable.MessageFrom=?;"
        End If
        da = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        da.SelectCommand.Parameters.AddWithValue("UserID", gs_UserID)
        If IsNothing(fo_dsMessage.Tables.Item("MessageSendTable")) = False Then
            fo_dsMessage.Tables.Item("MessageSendTable").Clear()
        End If
        da.Fill(fo_dsMessage, "MessageSendTable")
        gridSendMessage.DataSource = fo_dsMessage.Tables.Item("MessageSendTable")
        da.Dispose()
    End Sub

    ''' <summary>
    ''' A saved State of "2" means the form was closed while maximized. Any other value restores the
    ''' saved left, top, width and height, which default to 0, 0, 622 and 348 on first use. The
    ''' string settings are converted to integers for SetBounds.
    ''' </summary>
    Private Sub fp_GetFormBounds()
        If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
            Me.SetBounds(gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), _
                     gf_GetRegSetting("BQ90", Me.Name, "Width", "622"), gf_GetRegSetting("BQ90", Me.Name, "height", "348"))
            Application.DoEvents()
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub frmMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim da As OleDb.OleDbDataAdapter
        Dim sSQL As String
        Dim drEmployee As DataRow

        ' The message lists are filled first, while isForLoading is still True.
        Call fp_FloodMessageGrid()

        'Fill Employee Grid with the list
        sSQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle, IsSub FROM Employee WHERE (Status = 'Active' OR Status IS NULL ) AND BQUser = -1 ORDER BY EmployeeID"
        da = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        da.Fill(fo_dsMessage, "Employee")
        'Add SUPERVISOR Profile to the list
        drEmployee = fo_dsMessage.Tables("Employee").NewRow()
        ' Only the ID is set on this row, so SUPERVISOR can be chosen as a recipient even though
        ' it is not an Employee record.
        drEmployee("EmployeeID") = "SUPERVISOR"
        fo_dsMessage.Tables("Employee").Rows.Add(drEmployee)
        gridEmployee.DataSource = fo_dsMessage.Tables("Employee")

        ' The same adapter and connection are reused by swapping only the command text, and the
        ' group list goes into the EG table.
        da.SelectCommand.CommandText = "SELECT EmployeeGroup.EGID,EmployeeGroup.EGName From EmployeeGroup WHERE isInactive<>-1 ;"

        da.Fill(fo_dsMessage, "EG")
        cmbEG.DataSource = fo_dsMessage.Tables("EG")

        ' These seven items must stay in the order of myMessageActionType, because an action is
        ' stored and restored by its index.
        cmbOnAction.Items.Add("Does Billing")
        cmbOnAction.Items.Add("Uses Payment Screen")
        cmbOnAction.Items.Add("Runs Reports")
        cmbOnAction.Items.Add("Records Time")
        cmbOnAction.Items.Add("Records Expenses")
        cmbOnAction.Items.Add("Opens Any Master Record")
        cmbOnAction.Items.Add("Logs in")
        cmbOnAction.SelectedIndex = 6 'Logs In

        Call gp_ToggleFilterButton(cmdEmpShow, "U")

        da.Dispose()

        ' Slot 1 of gi_MessageSec controls whether New is available at all.
        If gi_MessageSec(1) = 0 Then
            TB.Tools("kNew").SharedProps.Enabled = False
        Else
            TB.Tools("kNew").SharedProps.Enabled = True
            TabMessaging.Tabs("kNewMessage").Visible = False
        End If
        Me.Tag = "Message Center"
        optEmp.Text = "Selected " & gs_Employee_CusLabels(0) & "s"
        optEG.Text = gs_Employee_CusLabels(0) & " Group"

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
        Call gp_SetSpellCheckDefaults(C1Spell1)

        ' Tab visibility is set again after gp_SetTabs, so that only the inbox and outbox are
        ' shown when the form opens.
        Call gp_SetTabs(TabMessaging)
        TabMessaging.Tabs("kNewMessage").Visible = False
        TabMessaging.Tabs("kInBox").Visible = True
        TabMessaging.Tabs("kOutBox").Visible = True
        ' Used when the form is opened for a particular employee. The enum's hash code equals its
        ' underlying value, which is also the combo index.
        If _employeeID <> String.Empty Then
            fp_selectEmpGrid(_employeeID)
            cmbOnAction.SelectedIndex = _MessageAction.GetHashCode()
        End If
        ' From here on, fp_ResetToolBar refreshes the lists whenever it is called.
        isForLoading = False
    End Sub

    ''' <summary>
    ''' Marks the first employee whose ID equals sID as active, selected and checked, and puts the
    ''' ID into txtEmp. When no row matches, nothing changes.
    ''' </summary>
    Private Sub fp_selectEmpGrid(ByVal sID As String)


        Dim gRow As Infragistics.Win.UltraWinGrid.UltraGridRow


        For Each gRow In gridEmployee.Rows
            If gRow.Cells("EmployeeID").Value.ToString = sID Then
                gridEmployee.ActiveRow = gRow
                gridEmployee.ActiveRow.Selected = True
                gridEmployee.ActiveRow.Cells("Selected").Value = True
                txtEmp.Text = sID
                Exit For
            End If
        Next

    End Sub

    Private Sub gridMessage_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridMessage.InitializeLayout
        With e.Layout.Bands(0)
            ' Hides the ID, the read flag and the action, which are columns 0, 3 and 4 of the
            ' query. Only the date and the sender remain visible.
            .Columns(0).Hidden = True
            .Columns(3).Hidden = True
            .Columns(4).Hidden = True
            .Columns(1).Header.Caption = "Date"
            .Columns(1).Format = "MM/dd/yyyy hh:mm tt"
            .Columns(1).Width = 150
            .Columns(2).Header.Caption = "Message From"
        End With
        e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Override
            .SelectTypeRow = SelectType.[Single]
            .HeaderClickAction = HeaderClickAction.SortMulti
            .HeaderAppearance.TextHAlign = HAlign.Left
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = CellClickAction.RowSelect
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = TipStyle.Show
        End With
    End Sub

    ''' <summary>
    ''' Loads the activated message's body by its ID. It also marks the message as read in the
    ''' database and removes the bold font that InitializeRow gave the unread row.
    ''' </summary>
    Private Sub gridMessage_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMessage.AfterRowActivate
        Dim sID As String
        Dim sSQL As String
        Dim myCommand As OleDb.OleDbCommand
        Dim dbReader As OleDb.OleDbDataReader

        sID = gridMessage.ActiveRow.Cells(0).Text
        ' Called before cnGlobal is used for the reader below.
        Call gp_cnGlobal(True)
        sSQL = "SELECT MessageTable.Message FROM MessageTable WHERE MessageTable.MessageID='" & sID.Replace("'", "''") & "';"
        myCommand = New OleDb.OleDbCommand(sSQL, cnGlobal)
        dbReader = myCommand.ExecuteReader
        If dbReader.Read Then
            ' Appending "" turns a null Message into an empty string instead of failing.
            txtViewMessage.Text = dbReader("Message") & ""
        End If
        dbReader.Close()
        myCommand.Dispose()
        If CBool(gridMessage.ActiveRow.Cells("MessageReaded").Value) = False Then
            gridMessage.ActiveRow.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
            Call gf_ExecuteQuery("UPDATE MessageTable SET MessageReaded = -1 WHERE MEssageID ='{" & gridMessage.ActiveRow.Cells(0).Text.Replace("'", "''") & "}'", Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Group mode: only the group combo can be used, and the individual recipient controls are
    ''' disabled.
    ''' </summary>
    Private Sub optEG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEG.Click
        txtEmp.Enabled = False
        cmdEmpShow.Enabled = False
        cmbEG.Enabled = True
    End Sub
    ''' <summary>
    ''' Individual mode, the reverse of optEG_Click. The Reply tool also calls it directly.
    ''' </summary>
    Private Sub optSelEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEmp.Click
        txtEmp.Enabled = True
        cmdEmpShow.Enabled = True
        cmbEG.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies the grid's row selection into the "Selected" checkboxes before the drop-down is
    ''' toggled. It only ever sets checkboxes, and never clears one.
    ''' </summary>
    Private Sub fp_SetSelectedEmp()
        Dim grdRow As Infragistics.Win.UltraWinGrid.UltraGridRow

        For Each grdRow In gridEmployee.Selected.Rows
            grdRow.Cells("Selected").Value = True
        Next


    End Sub
    ''' <summary>
    ''' Opens or closes the employee drop-down. The Tag and the filter-button direction show its
    ''' state, and hiding the grid fires VisibleChanged, which fills in the recipient summary.
    ''' </summary>
    Private Sub cmdEmpShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEmpShow.Click
        Call fp_SetSelectedEmp()
        If gridEmployee.Visible = True Then
            gridEmployee.Visible = False
            cmdEmpShow.Tag = "<"
            Call gp_ToggleFilterButton(cmdEmpShow, "U")
        Else
            gridEmployee.BringToFront()
            gridEmployee.Visible = True
            cmdEmpShow.Tag = ">"
            Call gp_ToggleFilterButton(cmdEmpShow, "D")
            gridEmployee.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Each click on a row flips its checkbox, so clicking a row twice removes it from the
    ''' recipients.
    ''' </summary>
    Private Sub gridEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEmployee.Click

        If gridEmployee.ActiveRow Is Nothing Then Exit Sub
        If gridEmployee.ActiveRow.Cells("Selected").Value = True Then

            gridEmployee.ActiveRow.Cells("Selected").Value = False
        Else
            gridEmployee.ActiveRow.Cells("Selected").Value = True
        End If

    End Sub

    Private Sub gridEmployee_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridEmployee.InitializeLayout
        Try
            ' "Selected" is an unbound checkbox column, and it is the recipient list that
            ' ff_SendMessage reads. Any exception from adding it is ignored, so the rest of the
            ' layout still runs.
            gridEmployee.DisplayLayout.Bands(0).Columns.Add("Selected", "")

        Catch ex As Exception

        End Try
        Call gp_SetColorScheme(sender, True, True, True, True, 10, 0)
        Dim vlVAL As Infragistics.Win.ValueList

        Dim vlVALr As Infragistics.Win.ValueListItem

        With e.Layout.Override
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = CellClickAction.RowSelect
            .HeaderAppearance.TextHAlign = HAlign.Left
            .HeaderClickAction = HeaderClickAction.SortSingle
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
        End With
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Last Name"
            .Columns(2).Header.Caption = "First Name"
            .Columns(3).Header.Caption = "Title"
            .Columns(4).Header.Caption = "Type"
            .Columns(4).Header.Appearance.TextHAlign = HAlign.Center

            .Columns("Selected").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("Selected").Header.VisiblePosition = 0
            .Columns("Selected").Width = 50

            Try
                ' Column 4 is IsSub. The value list shows the first MsgImageList image, centred,
                ' for a value of -1. An exception here is ignored, and the column keeps its plain
                ' display.
                vlVAL = e.Layout.ValueLists.Add("VendorList")
                vlVAL.DisplayStyle = Infragistics.Win.ValueListDisplayStyle.Picture
                vlVALr = vlVAL.ValueListItems.Add(-1)
                vlVALr.Appearance.Image = Me.MsgImageList.Images(0)
                vlVALr.Appearance.ImageHAlign = HAlign.Center
                .Columns(4).ValueList = vlVAL
                .Columns(4).Header.ToolTipText = "Image displayed if user is a " & gs_Vendor_CusLabels(0)
            Catch ex As Exception
            End Try
        End With

    End Sub

    Private Sub cmbEG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEG.InitializeLayout
        With e.Layout.Bands(0)
            .Override.HeaderAppearance.TextHAlign = HAlign.Left
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 180
        End With
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Acts only when the drop-down is hidden, and summarises the checked rows in txtEmp. For
    ''' example, three checked rows give "3 Items Selected" and one checked row shows its ID. With
    ''' no checked rows, the box is cleared.
    ''' </summary>
    Private Sub gridEmployee_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEmployee.VisibleChanged
        Dim iSel As Integer = 0
        Dim i As Integer
        If gridEmployee.Visible = True Then
        Else
            For i = 0 To gridEmployee.Rows.Count - 1
                If gridEmployee.Rows(i).Cells("Selected").Value = True Then
                    iSel = iSel + 1
                End If
            Next

            If iSel > 1 Then
                txtEmp.Text = CStr(iSel) & " Items Selected"
            ElseIf iSel = 1 Then
                ' With a single checked row, its ID is shown only when the grid has an active row.
                ' Otherwise txtEmp keeps its previous text.
                If Not gridEmployee.ActiveRow Is Nothing Then
                    For i = 0 To gridEmployee.Rows.Count - 1
                        If gridEmployee.Rows(i).Cells("Selected").Value = True Then
                            txtEmp.Text = gridEmployee.Rows(i).Cells(0).Value
                        End If
                    Next
                End If
            Else
                txtEmp.Text = ""
            End If

        End If
    End Sub


    ''' <summary>
    ''' Enter or Tab takes the active row's ID and closes the drop-down. Hiding the grid fires
    ''' VisibleChanged, which then rewrites txtEmp from the checked rows.
    ''' </summary>
    Private Sub gridEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridEmployee.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            txtEmp.Text = gridEmployee.ActiveRow.Cells(0).Text
            gridEmployee.Visible = False
            cmdEmpShow.Tag = "<"
            Call gp_ToggleFilterButton(cmdEmpShow, "U")
        End If
    End Sub

    Private Sub gridEmployee_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEmployee.Leave

        ' Does not close when focus moved to cmdEmpShow, because that button's own click toggles
        ' the drop-down. Closing here as well would undo the click.
        If Not (Me.ActiveControl Is cmdEmpShow) Then
            cmdEmpShow.Tag = "<"
            Call gp_ToggleFilterButton(cmdEmpShow, "U")
            gridEmployee.Visible = False
        End If

    End Sub

    Private Sub cmbEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEG.KeyDown
        ' Any error raised by the shared key handler is ignored.
        On Error Resume Next
        Call gp_ddkeyup(e, cmbEG, True)
    End Sub
    Private Sub cmbEG_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEG.Validating
        ' Free text that matches no group row is cleared, so the blank-group check in
        ' ff_SendMessage rejects it.
        If cmbEG.SelectedRow Is Nothing Then
            cmbEG.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Checks the recipients and the text, shows progress in msgForm, gathers recipient IDs, and
    ''' inserts one MessageTable row per recipient. It returns True only when the insert succeeds. A
    ''' failed check or an exception returns False, and so does a group with no members, because
    ''' that path reaches the end without a Return.
    ''' </summary>
    Private Function ff_SendMessage(ByVal isForwardedOrReplyMsg As Boolean) As Boolean
        Dim sEmp As String
        Dim i As Integer
        Dim Cntr As Integer

        ' Counts the checked "Selected" cells, not the grid's row selection. Cntr is used again
        ' below to decide whether to gather recipients.
        If optEmp.Checked Then
            Cntr = 0
            For i = 0 To gridEmployee.Rows.Count - 1
                If gridEmployee.Rows(i).Cells("Selected").Value = True Then
                    Cntr = Cntr + 1
                End If
            Next
            If Cntr < 1 Then
                System.Windows.Forms.MessageBox.Show("Please select a Recipient from the drop down", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Else
            ' In group mode only the combo text is checked here. Whether the group has members is
            ' found out later by the member query.
            If cmbEG.Text.Trim = "" Then
                System.Windows.Forms.MessageBox.Show("Please select the Recipient Group from the drop down", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        ' For a forward or reply, the blank check is made on txtNewMsg, the text that is saved.
        If isForwardedOrReplyMsg = True Then
            If txtNewMsg.Text.Trim = "" Then
                System.Windows.Forms.MessageBox.Show("Cannot send a blank message", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Else
            If txtNewMsg.Text.Trim = "" Then
                System.Windows.Forms.MessageBox.Show("Cannot send a blank message", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Collects recipient IDs, each followed by a comma, for example "E01,E02,".
        Dim sRecipts As New StringBuilder
        Dim bOK As Boolean = False
        If optEmp.Checked Then
            If Cntr > 0 Then
                bOK = True
                With msgForm.DefInstance
                    .pbProg.Visible = False
                    .Pnl2.Visible = True
                    .cmdCancel.BringToFront()
                    .Text2.Visible = True
                    .txtProg.Visible = True
                    .Text1.Text = "Sending Message please wait..."
                    .Show()
                    Me.Refresh()
                End With


                For i = 0 To gridEmployee.Rows.Count - 1
                    If gridEmployee.Rows(i).Cells("Selected").Value = True Then
                        sRecipts.Append(gridEmployee.Rows(i).Cells(0).Text & ",")
                    End If
                Next
            End If
        Else
            With msgForm.DefInstance
                .pbProg.Visible = False
                .Pnl2.Visible = True
                .cmdCancel.BringToFront()
                .Text2.Visible = True
                .txtProg.Visible = True
                .Text1.Text = "Sending Message please wait..."
                .Show()
                Me.Refresh()
            End With
            Call gp_cnGlobal(True)
            Dim sEmpSQL As String
            ' Group members are limited to employees with BQUser = -1, the same filter Load uses
            ' for the individual list. The combo text is passed as the EGID parameter.
            sEmpSQL = "SELECT Employee.EmployeeID FROM Employee INNER JOIN (EmployeeGroup INNER JOIN EmployeeGroupDetail ON EmployeeGroup.EGID = EmployeeGroupDetail.EGID) ON Employee.EmployeeID = EmployeeGroupDetail.EmployeeID WHERE EmployeeGroup.EGID=? AND Employee.BQUser=-1"
            Dim myCommand As OleDb.OleDbCommand
            Dim dbReader As OleDb.OleDbDataReader

            myCommand = New OleDb.OleDbCommand(sEmpSQL, cnGlobal)
            myCommand.Parameters.AddWithValue("EGID", cmbEG.Text.Trim)
            dbReader = myCommand.ExecuteReader
            ' With no member rows, bOK is False and sRecipts stays empty, which leads to the "no
            ' members" branch below.
            bOK = dbReader.HasRows
            While dbReader.Read
                sRecipts.Append(dbReader("EmployeeID") & ",")
            End While
            dbReader.Close()
            myCommand.Dispose()
        End If
        sEmp = sRecipts.ToString
        If sEmp.Trim <> "" Then
            ' Cuts the trailing comma before splitting, so "E01,E02," gives two IDs.
            sEmp = sEmp.Substring(0, sEmp.LastIndexOf(","))
            Dim sEmployee() As String = sEmp.Split(",")
            If sEmployee.Length > 0 Then
                Dim dp As OleDb.OleDbDataAdapter
                Dim dtDP As DataTable
                Dim drDP As DataRow
                Dim cb As OleDb.OleDbCommandBuilder
                Dim n As Integer
                ' The always-false WHERE returns the table's columns but no rows. The command
                ' builder generates the INSERT that dp.Update runs for the new rows.
                dp = New OleDb.OleDbDataAdapter("SELECT * FROM MessageTable WHERE 1=2;", cnGlobal)
                cb = New OleDb.OleDbCommandBuilder(dp)
                dtDP = New DataTable()
                dp.Fill(dtDP)
                msgForm.DefInstance.pbconv.Value = 0
                ' The progress bar's maximum is the number of recipients, and each row added steps
                ' it by one.
                msgForm.DefInstance.pbconv.Maximum = sEmployee.Length
                Try

                    For n = 0 To sEmployee.Length - 1

                        msgForm.DefInstance.pbconv.Value += 1
                        ' Shows the total and the zero-based index, so three recipients display
                        ' "3/0", "3/1" and "3/2".
                        msgForm.DefInstance.txtProg.Text = sEmployee.Length & "/" & n
                        msgForm.DefInstance.Refresh()

                        drDP = dtDP.NewRow()
                        ' Each recipient gets a separate row with a new ID, so deleting one
                        ' person's copy leaves the others in place.
                        drDP("MessageID") = System.Guid.NewGuid
                        drDP("MessageDate") = Now
                        drDP("MessageFrom") = gs_UserID
                        drDP("MessageTo") = sEmployee(n)
                        ' The combo index is stored and later compared with _MessageAction by
                        ' InitializeRow.
                        drDP("MessageAction") = cmbOnAction.SelectedIndex
                        ' Stored as 0, so the message shows in bold until the recipient opens it.
                        drDP("MessageReaded") = 0
                        drDP("Message") = txtNewMsg.Text
                        drDP("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        dtDP.Rows.Add(drDP)

                    Next
                    ' A single Update inserts every row. Whether it succeeds or throws, Finally
                    ' closes the progress form, disposes the adapter objects and resets
                    ' IsFORWARD_OR_REPLY.
                    dp.Update(dtDP)
                    If bOK Then
                        gp_ShowConfirmMessage("Message sent successfully!", True)
                    End If
                    Return True
                Catch ex As Exception
                    Call gp_ExceptionHandler(ex, False, True)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Return False
                Finally
                    msgForm.DefInstance.Close()
                    dp.Dispose()
                    dtDP.Dispose()
                    cb.Dispose()

                    IsFORWARD_OR_REPLY = False
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End Try
            End If
        Else
            ' Reached only when no recipient IDs were gathered, which happens in group mode when
            ' the group has no members.
            msgForm.DefInstance.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show("The selected group has no members to send the message to", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

    ''' <summary>
    ''' Saves the window placement under the keys that fp_GetFormBounds reads. A minimized form is
    ''' restored first, so its normal bounds are what get saved. The handler also ends usage
    ''' tracking and disposes the dataset.
    ''' </summary>
    Private Sub frmMessage_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.Windows.Forms.Application.DoEvents()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        ' A normal window saves its bounds and State "0". A maximized window saves only State "2",
        ' so the bounds saved earlier are kept for the next restore.
        If Me.WindowState <> FormWindowState.Maximized Then
            'save top position
            Call gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            'save height
            Call gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            'save width
            Call gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            'save left
            Call gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            'save state
            Call gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            Call gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        fo_dsMessage.Dispose()
    End Sub

    ''' <summary>
    ''' With messages present, the pop-up gets the browse layout through the overload that takes a
    ''' toolbar manager, which also refreshes the list and keeps the selection. With an empty inbox,
    ''' New and Delete stay enabled, Reply, Forward and Send are disabled, and Messages is hidden.
    ''' </summary>
    Private Sub tbrPopUp_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles tbrPopUp.BeforeToolDropdown
        If gridMessage.Rows.Count > 0 Then
            Call fp_ResetToolBar(tbrPopUp, False)
        Else
            tbrPopUp.Tools("kNew").SharedProps.Visible = True
            tbrPopUp.Tools("kMessages").SharedProps.Visible = False
            tbrPopUp.Tools("kReply").SharedProps.Enabled = False
            tbrPopUp.Tools("kForward").SharedProps.Enabled = False
            tbrPopUp.Tools("kDelete").SharedProps.Enabled = True
            tbrPopUp.Tools("kSend").SharedProps.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles both grids but always resets gridMessage, ending the Extended mode that Select All
    ''' turned on.
    ''' </summary>
    Private Sub gridMessage_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMessage.AfterCellActivate, gridSendMessage.AfterCellActivate
        gridMessage.DisplayLayout.Override.SelectTypeRow = SelectType.[Single]
    End Sub

    ''' <summary>
    ''' Shows unread rows in bold in both grids. The first unread row whose saved action equals
    ''' _MessageAction is selected and made active, and bMsgSelected stops any later row from taking
    ''' over.
    ''' </summary>
    Private Sub gridMessage_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridMessage.InitializeRow, gridSendMessage.InitializeRow
        If CBool(e.Row.Cells("MessageReaded").Value) = False Then
            e.Row.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            If e.Row.Cells("MessageAction").Value = _MessageAction And bMsgSelected = False Then
                e.Row.Selected = True
                e.Row.Activated = True
                bMsgSelected = True
            End If
        End If
    End Sub

    Private Sub cmdHelp_Click()
        On Error GoTo ErrHandler
        ' Opens the help topic for this form. Any error is passed to gp_ErrHandler together with
        ' the procedure name.
        Call gp_ShowHelp(194, Me)
        Exit Sub

ErrHandler:
        Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmMessage_cmdhelp_Click()", False, True)
    End Sub

    Private Sub txtEmp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyUp
        ' Filters the employee drop-down as the user types in the recipient box.
        Call gp_SearchFilterDropDown(CType(txtEmp, TextBox), gridEmployee)
    End Sub

    ''' <summary>
    ''' Shows the body of the activated outbox row. Unlike the inbox handler, it does not change
    ''' MessageReaded, because that flag tracks whether the recipient has read the message.
    ''' </summary>
    Private Sub gridSendMessage_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSendMessage.AfterRowActivate
        Dim sID As String
        Dim sSQL As String
        Dim myCommand As OleDb.OleDbCommand
        Dim dbReader As OleDb.OleDbDataReader

        sID = gridSendMessage.ActiveRow.Cells(0).Text
        Call gp_cnGlobal(True)
        sSQL = "SELECT MessageTable.Message FROM MessageTable WHERE MessageTable.MessageID='" & sID.Replace("'", "''") & "';"
        myCommand = New OleDb.OleDbCommand(sSQL, cnGlobal)
        dbReader = myCommand.ExecuteReader
        If dbReader.Read Then
            txtViewSendMessage.Text = dbReader("Message") & ""
        End If
        dbReader.Close()
        myCommand.Dispose()
    End Sub

    Private Sub gridSendMessage_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridSendMessage.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Hidden = True
            .Columns(3).Hidden = True
            .Columns(4).Hidden = True
            .Columns(1).Header.Caption = "Date"
            .Columns(1).Format = "MM/dd/yyyy hh:mm tt"
            .Columns(1).Width = 150
            ' Same layout as the inbox grid, but column 2 holds the recipient, so its caption is
            ' "Message To".
            .Columns(2).Header.Caption = "Message To"
        End With
        e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Override
            .SelectTypeRow = SelectType.[Single]
            .HeaderClickAction = HeaderClickAction.SortMulti
            .HeaderAppearance.TextHAlign = HAlign.Left
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = CellClickAction.RowSelect
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = TipStyle.Show
        End With
    End Sub


    Private Sub txtNewMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewMsg.GotFocus

        ' Spell checking starts on txtNewMsg each time the compose box gets focus.
        C1Spell1.CheckTyping(txtNewMsg)
        C1Spell1.IntegerTag = 1

    End Sub

End Class
