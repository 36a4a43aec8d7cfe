' Shows a dialog for the expense log that works in one of two modes, paste-special or bulk change,
' chosen by the DialogType value set before the form loads. Load shows the matching panel and
' fills its drop-down grids from the database, using one OleDb adapter and one DataSet. When
' employee control applies, the project and expense-code lists are limited to rows linked to the
' signed-in user through EmployeeControl. Almost every input has a paired check box that the
' handlers tick when the input gets a value and untick when it is cleared, so the ticks record
' which fields are to be applied. The OK and Cancel buttons record the outcome in OKClicked and
' close the form. A toolbar drives spell checking and font changes for the memo box.
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb
Imports C1.Win.C1Spell

Public Class frmExpLogDialog

    ''' <summary>
    ''' Memo font state shared by the spell toolbar and the two font handlers: name, size and style
    ''' start as Arial, 10, Regular and are rebuilt from the toolbar each time the size or font tool
    ''' changes.
    ''' </summary>
    Dim ls_fontName As String = "Arial"
    Dim li_fontsize As Short = 10
    Dim fntStyle As FontStyle = FontStyle.Regular
    ''' <summary>
    ''' Stays True for the whole of Load and is cleared as its last step, so the font handlers do
    ''' nothing while the toolbar is being set up.
    ''' </summary>
    Dim fb_IsLoading As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set by the OK and Cancel buttons of both panels just before Close, so after the form closes
    ''' True means the user confirmed and False means cancel.
    ''' </summary>
    Dim OKClick As Boolean
    ''' <summary>
    ''' Load compares this against "PASTE" and "CHANGE", so it must be set before the form is shown;
    ''' any other value skips both panel setups but still applies the custom labels and starts
    ''' tracking.
    ''' </summary>
    Dim m_DialogType As String
    Public Property OKClicked() As Boolean
        Get
            OKClicked = OKClick
        End Get
        Set(ByVal Value As Boolean)
            OKClick = Value
        End Set
    End Property
    Public Property DialogType() As String
        Get
            DialogType = m_DialogType
        End Get
        Set(ByVal Value As String)
            m_DialogType = Value
        End Set
    End Property
    ''' <summary>
    ''' Day limits for the change-date check in cmbChDate_CloseUp: fi_TEDateLimit bounds how far
    ''' back a date may go and fi_TEDateFutureDays how far ahead.
    ''' </summary>
    Public fi_TEDateLimit As Short
    Public fi_TEDateFutureDays As Short
    ''' <summary>
    ''' While True, the default, cmbChDate_CloseUp skips the day-range check entirely, even for
    ''' secured non-supervisor users.
    ''' </summary>
    Public fbAllowAdjustDateBSS As Boolean = True
    ''' <summary>
    ''' Starts True and is recomputed at the top of Load; while True, every lookup list ignores
    ''' EmployeeControl and lists all active rows.
    ''' </summary>
    Private fb_SkipEmployeeControl As Boolean = True

    ''' <summary>
    ''' Closes the usage-tracking session opened at the end of Load, keyed by the same form name.
    ''' </summary>
    Private Sub frmExpLogDialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'End Usage Tracking
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub
    ''' <summary>
    ''' Builds the chosen panel. Every query runs through the one adapter and fills its own named
    ''' table (Proj, Emp, EG or EC) in the shared DataSet, and each grid is bound to its table right
    ''' after the fill. After each change of CommandText, fp_SetUserIDParameter has to be called
    ''' again, because it rebuilds the parameter list from that text.
    ''' </summary>
    Private Sub frmExpLogDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim adoCmd As OleDbDataAdapter, dtaSet As New DataSet
        Dim SQLString As String

        '******************************************************************
        '* Set the flag that would decide whether to skip employee control
        '* Only check the flag if user sec is active and has at least 5 user already
        '* Otherwise we would leave the flag as the default setting - True
        '******************************************************************
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        ElseIf gi_ExpLogSec(22) = 1 Then
            fb_SkipEmployeeControl = True
        Else
            fb_SkipEmployeeControl = False
        End If
        If DialogType = "PASTE" Then
            Me.pnlChange.Visible = False
            Me.pnlPasteSpecial.Visible = True
            Me.pnlPasteSpecial.BringToFront()
            ' The form is sized to the panel plus a fixed margin of 10 in width and 30 in height;
            ' for a 400 by 300 panel the form becomes 410 by 330.
            Me.Width = Me.pnlPasteSpecial.Width + 10
            Me.Height = (Me.pnlPasteSpecial.Height + 30)
            Me.pnlPasteSpecial.Location = New System.Drawing.Point(0, 0)

            btnPaste.Text = "&OK"
            btnPasteClose.Text = "&Cancel"
            Try
                ' The restricted query is used only when employee control is not skipped, security
                ' is on, and the user ID is not SUPERVISOR in any letter case; it joins Project to
                ' EmployeeControl rows of ControlType 1 for the current user.
                If Not fb_SkipEmployeeControl And gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
                    SQLString = " SELECT Project.ProjectID, Project.ProjectName "
                    SQLString = SQLString & " FROM Project "
                    SQLString = SQLString & " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
                    SQLString = SQLString & " WHERE EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID=? "
                    SQLString = SQLString & " AND (ProjectStatus = 'Active') ORDER BY Project.ProjectID;"
                Else
                    SQLString = "SELECT ProjectID, ProjectName " & _
                   "FROM Project WHERE (ProjectStatus = 'Active')"
                End If

                ' The adapter is created with the first query and reused for the later ones by
                ' swapping its CommandText.
                adoCmd = New OleDbDataAdapter(SQLString, gs_ConnectString)
                ' The restricted project query has one "?" and gets the user ID; the unrestricted
                ' one has none, so no parameter is left attached.
                fp_SetUserIDParameter(adoCmd)
                adoCmd.Fill(dtaSet, "Proj")
                Me.cmbELProjID.DataSource = dtaSet.Tables("Proj")
                SQLString = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, isSub FROM Employee "
                SQLString = SQLString & "WHERE (Status = 'Active' OR Status IS NULL) "
                ' When gi_ExpLogSec(4) is 0 the employee list is cut down to the signed-in user's
                ' own row through the "?" placeholder.
                If gi_ExpLogSec(4) = 0 Then
                    SQLString = SQLString & "AND  EmployeeID =? "
                End If
                With adoCmd
                    .SelectCommand.CommandText = SQLString
                    ' Must follow the CommandText change: the previous query's parameter is
                    ' cleared, and a new one is added only if this text contains "?".
                    fp_SetUserIDParameter(adoCmd)
                    .Fill(dtaSet, "Emp")
                End With
                Me.cmbELEmpID.DataSource = dtaSet.Tables("Emp")

                Me.chkELEmpID.Text = gs_Employee_CusLabels(0) & ":"
                Me.chkELProj.Text = gs_Project_CusLabels(0) & ":"

                ' Cleared so the length test below tells whether an employee-group query was
                ' built.
                SQLString = ""

                ' The same gi_ExpLogSec(4) = 0 case that limits employees to the current user also
                ' turns off pasting by employee group and the duplicate option, and no group list
                ' is loaded.
                If (gi_ExpLogSec(4) = 0) Then
                    cmbPasteEG.Enabled = False
                    chkPasteEG.CheckState = CheckState.Unchecked
                    chkPasteEG.Enabled = False
                    chkIgnoreDupes.Enabled = False
                Else
                    ' Lists employee groups that are not vendor groups and not flagged inactive
                    ' with -1; the query has no "?", so no user parameter is attached.
                    SQLString = "SELECT EmployeeGroup.EGID,EmployeeGroup.EGName FROM EmployeeGroup WHERE (IsVendorGroup=0 OR IsVendorGroup IS NULL) AND isInactive<>-1;"
                End If
                If SQLString.Length > 0 Then
                    adoCmd.SelectCommand.CommandText = SQLString
                    fp_SetUserIDParameter(adoCmd)
                    adoCmd.Fill(dtaSet, "EG")
                    cmbPasteEG.DataSource = dtaSet.Tables("EG")
                End If

            Catch ex As Exception
                MessageBox.Show("An Unknown Error Occured while Loading Special Paste Screen" & vbCrLf & "Error: " & ex.Message & vbCrLf & "Please Contact Technical Support for Assistance.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The adapter is disposed whether or not the loading succeeded; the DataSet and
                ' its tables stay bound to the grids.
                adoCmd.Dispose()
                adoCmd = Nothing
            End Try

        ElseIf DialogType = "CHANGE" Then
            Try
                Me.pnlChange.Visible = True
                Me.pnlChange.BringToFront()
                Me.Width = Me.pnlChange.Width + 10
                Me.Height = (Me.pnlChange.Height + 30)
                Me.cmdChhelp.Text = "&Help"
                Me.cmdChOK.Text = "&OK"
                Me.cmdChCancel.Text = "&Cancel"
                'Change Date to:                         Change Project ID to:
                If Not fb_SkipEmployeeControl And gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
                    SQLString = " SELECT Project.ProjectID, Project.ProjectName "
                    SQLString = SQLString & " FROM Project "
                    SQLString = SQLString & " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
                    SQLString = SQLString & " WHERE EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID=? "
                    SQLString = SQLString & " AND (ProjectStatus = 'Active') ORDER BY Project.ProjectID;"
                Else
                    SQLString = "SELECT ProjectID, ProjectName " & _
                   "FROM Project WHERE (ProjectStatus = 'Active')"
                End If

                adoCmd = New OleDbDataAdapter(SQLString, gs_ConnectString)
                fp_SetUserIDParameter(adoCmd)
                adoCmd.Fill(dtaSet, "Proj")
                Me.cmbChProj.DataSource = dtaSet.Tables("Proj")

                'Change Employee ID to:
                SQLString = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI FROM Employee "
                SQLString = SQLString & "WHERE (Status = 'Active' OR Status IS NULL) "
                If gi_ExpLogSec(4) = 0 Then
                    SQLString = SQLString & "AND  EmployeeID =? "
                End If
                adoCmd.SelectCommand.CommandText = SQLString
                fp_SetUserIDParameter(adoCmd)
                adoCmd.Fill(dtaSet, "Emp")
                Me.cmbChEmp.DataSource = dtaSet.Tables("Emp")

                'Change Expense Code to:
                If Not fb_SkipEmployeeControl And gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
                    SQLString = " SELECT ExpID, ExpDescription, ExpType "
                    SQLString = SQLString & " FROM Expense "
                    SQLString = SQLString & " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Expense.ExpID "
                    SQLString = SQLString & " WHERE EmployeeControl.ControlType=3 AND EmployeeControl.EmployeeID=? "
                    SQLString = SQLString & " AND (isInActive = 0 OR isInActive IS NULL) ORDER BY ExpID; "
                Else
                    SQLString = "SELECT ExpID, ExpDescription,ExpType " & _
                   "FROM Expense WHERE (isInActive = 0 OR isInActive IS NULL)"
                End If
                adoCmd.SelectCommand.CommandText = SQLString
                fp_SetUserIDParameter(adoCmd)
                adoCmd.Fill(dtaSet, "EC")
                Me.cmbChEC.DataSource = dtaSet.Tables("EC")
                ' Limits the description box to the column length held in the expense log form's
                ' ECSch schema table, so a bulk-changed description fits that column; this needs
                ' that form's DataSet to be loaded, or the Catch below reports the error.
                Me.txtchgDesc.MaxLength = frmExpLog.DefInstance.f_dsExpense.Tables("ECSch").Columns("ExpDescription").MaxLength
                Me.chkChProjID.Text = "Change " & gs_Project_CusLabels(0) & " to:"
                Me.chkChEmp.Text = "Change " & gs_Employee_CusLabels(0) & " to:"
                Me.chkChEC.Text = "Change " & gs_ExpenseCode_CusLabels(0) & " to:"
            Catch Ex As Exception
                MessageBox.Show("An Unknown Error Occured while Loading Change Screen" & vbCrLf & "Error: " & Ex.Message & vbCrLf & "Please Contact Technical Support for Assistance.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                adoCmd.Dispose()
                adoCmd = Nothing
            End Try

        End If
        ' Runs after either branch, so the employee and project check-box texts set above are
        ' overwritten: a label "Staff" shown as "Staff:" becomes "Staff ID:".
        fp_SetCustomLabels()

        ''Start Usage Tracking
        If Not objBQInstrumentGlobal Is Nothing Then
            ' Tracking starts only when the global instrumentation object exists; FormClosed ends
            ' it under the same form name.
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
        fb_IsLoading = False
    End Sub

    ''' <summary>
    ''' Clears all parameters and, only when the current command text contains "?", adds the
    ''' signed-in user's ID. OleDb binds parameters by position, so the name given does not matter,
    ''' but just one value is supplied; each query in this form has at most one placeholder.
    ''' </summary>
    Private Sub fp_SetUserIDParameter(ByVal adoCmd As OleDbDataAdapter)
        adoCmd.SelectCommand.Parameters.Clear()
        If adoCmd.SelectCommand.CommandText.Contains("?") Then
            adoCmd.SelectCommand.Parameters.AddWithValue("@EmployeeID", mdlSecurity.gs_UserID)
        End If
    End Sub

    ''' <summary>
    ''' Fills the employee, project and three flag check-box captions from the custom label arrays;
    ''' the flag captions use entries 1 to 3 of the expense-log labels.
    ''' </summary>
    Private Sub fp_SetCustomLabels()
        chkELEmpID.Text = gs_Employee_CusLabels(0) & " ID:"
        chkELProj.Text = gs_Project_CusLabels(0) & " ID:"
        chkFlag1.Text = "Change " & gs_ExpenseLog_CusLabels(1) & " to:"
        chkFlag2.Text = "Change " & gs_ExpenseLog_CusLabels(2) & " to:"
        chkFlag3.Text = "Change " & gs_ExpenseLog_CusLabels(3) & " to:"
    End Sub

    Private Sub cmdChOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChOK.Click
        OKClicked = True
        Me.Close()
    End Sub

    Private Sub cmdChCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChCancel.Click
        ' Any error raised while closing is ignored, so Cancel always leaves OKClicked False.
        On Error Resume Next
        OKClicked = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' This and the matching Click handlers below enable a Y/N option pair only while its check box
    ''' is ticked, so a pair can be chosen only when that field is marked for change.
    ''' </summary>
    Private Sub chkSetReimb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetReimb.Click
        If chkSetReimb.CheckState = CheckState.Checked Then
            optReimbY.Enabled = True
            optReimbN.Enabled = True
        Else
            optReimbY.Enabled = False
            optReimbN.Enabled = False
        End If

    End Sub

    Private Sub chkSetPaid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetPaid.Click
        If chkSetPaid.CheckState = CheckState.Checked Then
            optPaidY.Enabled = True
            optPaidN.Enabled = True
        Else
            optPaidY.Enabled = False
            optPaidN.Enabled = False
        End If
    End Sub

    Private Sub chkSetBilledStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetBilledStatus.Click
        If chkSetBilledStatus.CheckState = CheckState.Checked Then
            optBilledStatusY.Enabled = True
            optBilledStatusN.Enabled = True
        Else
            optBilledStatusY.Enabled = False
            optBilledStatusN.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' These Click handlers do the same for single inputs: each enables its value control only
    ''' while its check box is ticked.
    ''' </summary>
    Private Sub chkChProjID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChProjID.Click
        If chkChProjID.CheckState = CheckState.Checked Then
            cmbChProj.Enabled = True
        Else
            cmbChProj.Enabled = False
        End If
    End Sub

    Private Sub chkChEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChEmp.Click
        If chkChEmp.CheckState = CheckState.Checked Then
            cmbChEmp.Enabled = True
        Else
            cmbChEmp.Enabled = False
        End If

    End Sub

    Private Sub chkChEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChEC.Click
        If chkChEC.CheckState = CheckState.Checked Then
            cmbChEC.Enabled = True
        Else
            cmbChEC.Enabled = False
        End If
    End Sub

    Private Sub chkChDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChDate.Click
        If chkChDate.CheckState = CheckState.Checked Then
            cmbChDate.Enabled = True
        Else
            cmbChDate.Enabled = False
        End If
    End Sub

    Private Sub chkChChgDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChChgDesc.Click
        If chkChChgDesc.CheckState = CheckState.Checked Then
            txtchgDesc.Enabled = True
        Else
            txtchgDesc.Enabled = False
        End If
    End Sub

    Private Sub chkChChgAmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChChgAmt.Click
        If chkChChgAmt.CheckState = CheckState.Checked Then
            txtchgAmt.Enabled = True
        Else
            txtchgAmt.Enabled = False
        End If

    End Sub

    Private Sub cmbChEC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbChEC.KeyDown

        ' Key handling for the searchable drop-downs is passed to the shared gp_ddkeyup helper
        ' with the grid as the target; the other combo KeyDown handlers do the same.
        gp_ddkeyup(e, cmbChEC, True)

    End Sub


    Private Sub cmbChProj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbChProj.KeyDown
        gp_ddkeyup(e, cmbChProj, True)

    End Sub

    Private Sub txtchgAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtchgAmt.Leave
        'This Procedure Is Using To Part The Amount Text Amount Value
        gp_ValidationOfCurrencyValue(sender)
    End Sub

    ''' <summary>
    ''' Shared by both project grids; columns 0 and 1 are ProjectID and ProjectName in the order the
    ''' project queries select them.
    ''' </summary>
    Private Sub cmbChProj_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbChProj.InitializeLayout, cmbELProjID.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 180
            e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti
        End With

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    Private Sub cmbChEmp_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbChEmp.InitializeLayout, cmbELEmpID.InitializeLayout
        ' Column 4 (isSub) exists only in the paste panel's employee query; on the change panel it
        ' is missing, and Resume Next lets the remaining header and sort settings still be
        ' applied.
        On Error Resume Next

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Last Name"
            .Columns(2).Header.Caption = "First Name"
            .Columns(3).Header.Caption = "MI"
            .Columns(3).Width = 40
            .Columns(4).Width = 40
            .Columns(4).Header.Caption = "Sub"
            .Columns(4).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti
        End With

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    ''' <summary>
    ''' Column 1 is ExpDescription from the expense query; ExpType is loaded but hidden, looked up
    ''' by name rather than position.
    ''' </summary>
    Private Sub cmbChEC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbChEC.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Description"
            .Columns(1).Width = 170
            .Columns("ExpType").Hidden = True
            e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    Private Sub txtchgAmt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtchgAmt.KeyPress
        ' The shared numeric filter gets the key code; if it comes back as 0 the key is rejected,
        ' and e.Handled keeps it out of the box.
        Dim KeyAscii As Short = Asc(e.KeyChar)

        gp_DoNumKeyPress(txtchgAmt, KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtchgAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtchgAmt.TextChanged
        ' Ticks the amount check box while the box holds non-blank text and unticks it when
        ' cleared, so typing alone marks the field for change; the other TextChanged handlers
        ' below follow the same pattern.
        If txtchgAmt.Text.Trim <> "" Then
            chkChChgAmt.CheckState = CheckState.Checked
        Else
            chkChChgAmt.CheckState = CheckState.Unchecked
        End If

    End Sub

    Private Sub txtchgDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtchgDesc.TextChanged
        If txtchgDesc.Text.Trim <> "" Then
            chkChChgDesc.CheckState = CheckState.Checked
        Else
            chkChChgDesc.CheckState = CheckState.Unchecked
        End If

    End Sub

    Private Sub cmbChProj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChProj.TextChanged
        If cmbChProj.Text.Trim <> "" Then
            chkChProjID.CheckState = CheckState.Checked
        Else
            chkChProjID.CheckState = CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' Applies the date limits only for secured non-supervisor users with fbAllowAdjustDateBSS
    ''' False and a non-empty date. DateDiff counts days from the chosen date to today, so past
    ''' dates are positive and future dates negative. With fi_TEDateLimit 7, a date 10 days back
    ''' gives 10, which is over the limit, so a warning is shown, the date resets to today and the
    ''' method exits before ticking chkChDate. A date 3 days ahead gives -3, which is allowed if
    ''' fi_TEDateFutureDays is at least 3.
    ''' </summary>
    Private Sub cmbChDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChDate.CloseUp
        'Security code for the expense log screen Date field.
        If Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") And gb_SecurityOn Then
            Dim MaxDaysDelete As Integer
            Dim MaxDaysFuture As Integer
            MaxDaysDelete = fi_TEDateLimit
            MaxDaysFuture = fi_TEDateFutureDays
            Dim longDateDiff As Object
            Dim warningString As String
            If fbAllowAdjustDateBSS = False Then
                'If user tries to ignore the warning and go ahead and save
                '** only when user change the date, otherwise we would lock them out of all dates 
                If Me.cmbChDate.Text <> String.Empty Then
                    longDateDiff = DateDiff(DateInterval.Day, CDate(Me.cmbChDate.Text), Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    'If it's past expense
                    Select Case longDateDiff
                        'today
                        Case 0

                        Case Is > 0
                            'past day
                            If longDateDiff <= MaxDaysDelete Then

                            Else
                                warningString = "Your security settings restrict you from deleting a expense entry" & vbCrLf
                                warningString &= "that is more than " & MaxDaysDelete & " days old." & vbCrLf
                                MessageBox.Show(warningString, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Me.cmbChDate.Value = Today ' Reset to today old date
                                Exit Sub
                            End If
                        Case Is < 0
                            ' Negating the negative difference turns it into a count of days
                            ' ahead, so it can be compared with the future limit.
                            If -longDateDiff <= MaxDaysFuture Then
                            Else
                                warningString = "Your security settings restrict you from deleting a expense entry" & vbCrLf
                                warningString &= "that is more than " & MaxDaysFuture & " days in advance." & vbCrLf
                                MessageBox.Show(warningString, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Me.cmbChDate.Value = Today ' Reset to today new date
                                Exit Sub
                            End If
                    End Select
                End If
            End If
        End If
        ' Reached for every accepted date, including all dates when no restriction applies.
        Me.chkChDate.Checked = True
    End Sub

    Private Sub cmbChDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChDate.TextChanged
        ' Unlike the other inputs, any text change, even to blank, ticks the date box and never
        ' unticks it.
        chkChDate.CheckState = CheckState.Checked
    End Sub

    Private Sub cmbChEC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChEC.TextChanged
        If cmbChEC.Text.Trim <> "" Then
            chkChEC.CheckState = CheckState.Checked
        Else
            chkChEC.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Paste panel OK and Cancel mirror the change panel's buttons, setting OKClicked before Close.
    ''' </summary>
    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        OKClicked = True
        Me.Close()
    End Sub

    Private Sub btnPasteClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteClose.Click
        OKClicked = False
        Me.Close()
    End Sub

    Private Sub cmbELDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbELDate.ValueChanged
        ' Any value change of the paste date marks it as to be applied; there is no unticking path
        ' here.
        chkELdate.Checked = True
    End Sub

    ''' <summary>
    ''' Picking an employee clears the employee-group combo, keeping the two paste targets apart.
    ''' Clearing the group fires its TextChanged with blank text, which only unticks its box, so the
    ''' two handlers do not call each other back and forth.
    ''' </summary>
    Private Sub cmbELEmpID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbELEmpID.TextChanged
        If cmbELEmpID.Text.Trim <> "" Then
            chkELEmpID.CheckState = CheckState.Checked
            cmbPasteEG.Text = ""

        Else
            chkELEmpID.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub cmbELEmpID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbELEmpID.KeyDown
        gp_ddkeyup(e, cmbELEmpID, True)
    End Sub

    Private Sub cmbELProjID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbELProjID.KeyDown
        gp_ddkeyup(e, cmbELProjID, True)
    End Sub

    Private Sub cmbELProjID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbELProjID.TextChanged
        If cmbELProjID.Text.Trim <> "" Then
            chkELProj.CheckState = CheckState.Checked
        Else
            chkELProj.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub cmbChEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbChEmp.KeyDown
        gp_ddkeyup(e, cmbChEmp, True)
    End Sub

    Private Sub cmdChhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChhelp.Click
        ' Help topic 58 is opened for this form; any error is passed to the shared error handler
        ' together with a routine label.
        On Error GoTo ErrHand
        gp_ShowHelp(58, Me)
        Exit Sub
ErrHand:
        gp_ErrHandler(Err.Number, Err.Description, "frmExpLog_cmdhelp_Click()", False, True)

        Exit Sub
    End Sub

    Private Sub cmbChEmp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChEmp.TextChanged
        If cmbChEmp.Text.Trim <> "" Then
            chkChEmp.CheckState = CheckState.Checked
        Else
            chkChEmp.CheckState = CheckState.Unchecked
        End If

    End Sub

    Private Sub txtIncrDay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIncrDay.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        gp_DoNumKeyPress(txtIncrDay, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
        ' KeyPress runs before the key is added to Text, so an accepted printable key is counted
        ' along with the text already in the box.
        If txtIncrDay.Text.Trim.Length > 0 OrElse (KeyAscii <> 0 AndAlso Not Char.IsControl(e.KeyChar)) Then
            chkIncrTE.Checked = True
        Else
            chkIncrTE.Checked = False
        End If
    End Sub

    Private Sub txtDecr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDecr.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        gp_DoNumKeyPress(txtDecr, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
        If txtDecr.Text.Trim.Length > 0 OrElse (KeyAscii <> 0 AndAlso Not Char.IsControl(e.KeyChar)) Then
            chkDecr.Checked = True
        Else
            chkDecr.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Blank text unticks the increment; non-numeric text shows a message, selects the text and
    ''' cancels validation, so focus stays in the box until it is fixed or cleared.
    ''' </summary>
    Private Sub txtIncrDay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIncrDay.Validating
        If txtIncrDay.Text.Trim.Length > 0 Then
            If Not IsNumeric(txtIncrDay.Text.Trim) Then
                MessageBox.Show("Please enter a valid Numeric Value in this box." & Convert.ToChar(13) & "", "Information", MessageBoxButtons.OK)
                txtIncrDay.SelectAll()
                e.Cancel = True
            End If
        Else
            chkIncrTE.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Same rule as txtIncrDay_Validating, applied to the decrement box and its check box.
    ''' </summary>
    Private Sub txtDecr_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDecr.Validating
        If txtDecr.Text.Trim.Length > 0 Then
            If Not IsNumeric(txtDecr.Text.Trim) Then
                MessageBox.Show("Please enter a valid Numeric Value in this box." & Convert.ToChar(13) & "", "Information", MessageBoxButtons.OK)
                txtDecr.SelectAll()
                e.Cancel = True
            End If
        Else
            chkDecr.CheckState = CheckState.Unchecked
        End If

    End Sub

    Private Sub cmbPasteEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPasteEG.KeyDown
        gp_ddkeyup(e, cmbPasteEG, True)
    End Sub

    ''' <summary>
    ''' Mirror of cmbELEmpID_TextChanged: a non-blank group unticks and clears the employee entry,
    ''' so a paste targets either one employee or one group.
    ''' </summary>
    Private Sub cmbPasteEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPasteEG.TextChanged
        If cmbPasteEG.Text.Trim = "" Then
            chkPasteEG.CheckState = CheckState.Unchecked
        Else
            chkPasteEG.CheckState = CheckState.Checked
            chkELEmpID.Checked = False
            cmbELEmpID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A typed group with no matching row is cleared and unticked rather than kept as free text.
    ''' </summary>
    Private Sub cmbPasteEG_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbPasteEG.Validating
        If cmbPasteEG.SelectedRow Is Nothing Then 'when user search a group which is not in their EmployeeControl, ignore the entry
            cmbPasteEG.Text = ""
            chkPasteEG.CheckState = CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' Columns 0 and 1 are EGID and EGName from the group query.
    ''' </summary>
    Private Sub cmbPasteEG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPasteEG.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 200
        End With
        e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' The box cannot stay ticked without a group: with blank text it is forced back off, which
    ''' fires this handler once more with nothing left to change. With a group present, ticking it
    ''' clears the employee selection.
    ''' </summary>
    Private Sub chkPasteEG_CheckedStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPasteEG.CheckStateChanged
        If cmbPasteEG.Text.Trim.Length < 1 Then
            chkPasteEG.Checked = False
        Else
            chkELEmpID.Checked = False
            cmbELEmpID.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Typed project text that matches no list row is discarded and the project box unticked, so
    ''' only listed projects can be applied.
    ''' </summary>
    Private Sub cmbELProjID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbELProjID.Validating
        If cmbELProjID.SelectedRow Is Nothing Then
            cmbELProjID.Text = ""
            chkELProj.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Keeps the project box from being ticked while no project is entered.
    ''' </summary>
    Private Sub chkELProj_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkELProj.CheckStateChanged
        If cmbELProjID.Text.Trim.Length < 1 Then
            chkELProj.Checked = False
        End If
    End Sub

    Private Sub cmbELEmpID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbELEmpID.Validating
        If cmbELEmpID.SelectedRow Is Nothing Then 'when user search a employee which is not in their EmployeeControl, ignore the entry
            cmbELEmpID.Text = ""
            chkELEmpID.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Same guard for the employee box: it cannot be ticked with a blank employee.
    ''' </summary>
    Private Sub chkELEmpID_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkELEmpID.CheckStateChanged
        If cmbELEmpID.Text.Trim.Length < 1 Then
            chkELEmpID.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' On a valid code the description box is filled from Cells(1), ExpDescription. That assignment
    ''' fires txtchgDesc_TextChanged, which ticks the description box, so the next line unticks it
    ''' again, and the copied text does not count as a requested description change unless the user
    ''' ticks it.
    ''' </summary>
    Private Sub cmbChEC_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChEC.Validated
        If cmbChEC.SelectedRow Is Nothing Then
            cmbChEC.Text = ""
            chkChEC.Checked = False
        Else
            chkChEC.Checked = True
            txtchgDesc.Text = cmbChEC.SelectedRow.Cells(1).Value
            chkChChgDesc.Checked = False
        End If
    End Sub

    Private Sub cmbChEmp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChEmp.Validated
        ' sender is late bound here; a typed entry with no matching row is cleared, which through
        ' the TextChanged handler also unticks the employee box.
        If IsNothing(sender.SelectedRow) Then
            sender.Text = ""
        End If
    End Sub
    Private Sub cmbChProj_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChProj.Validated
        If IsNothing(sender.SelectedRow) Then
            sender.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Enforces that a non-reimbursable entry cannot be set as paid: choosing Reimbursable N while
    ''' Paid Y is selected moves the paid choice to N.
    ''' </summary>
    Private Sub optReimbN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optReimbN.CheckedChanged
        If optReimbN.Checked And optPaidY.Checked Then
            optPaidY.Checked = False
            optPaidN.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule from the other side: selecting Paid Y while Reimbursable N is chosen is undone at
    ''' once and Paid N is selected.
    ''' </summary>
    Private Sub optPaidY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPaidY.CheckedChanged
        If optPaidY.Checked And optReimbN.Checked Then
            optPaidY.Checked = False
            optPaidN.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Units and markup boxes use the same numeric key filter as the amount box, and their
    ''' TextChanged handlers tick chkChUnits and chkChMU.
    ''' </summary>
    Private Sub txtUnits_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnits.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        gp_DoNumKeyPress(txtUnits, KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtUnits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnits.TextChanged
        If txtUnits.Text.Trim <> "" Then
            chkChUnits.CheckState = CheckState.Checked
        Else
            chkChUnits.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub txtMU_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMU.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        gp_DoNumKeyPress(txtMU, KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtMU_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMU.TextChanged
        If txtMU.Text.Trim <> "" Then
            chkChMU.CheckState = CheckState.Checked
        Else
            chkChMU.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub chkSetBillable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetBillable.CheckedChanged

    End Sub

    ''' <summary>
    ''' Turns on as-you-type spell checking for the memo each time it gets focus.
    ''' </summary>
    Private Sub txtMemo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemo.GotFocus
        C1Spell1.CheckTyping(txtMemo)
        C1Spell1.IntegerTag = 1
    End Sub

    Private Sub txtMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown
        ' Every key in the memo is passed to the shared auto-complete object for tracking.
        g_objAutoComp.cf_traceKey(txtMemo, e)
    End Sub

    Private Sub txtMemo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged
        If txtMemo.Text.Trim <> "" Then
            chkChMemo.CheckState = CheckState.Checked
        Else
            chkChMemo.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' kSpell runs a full check of the memo with a new C1Spell instance that uses CustDict.txt
    ''' under AppPath as its custom dictionary; every other tool is handed to the shared spell and
    ''' format routine with the current font fields.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick
        Select Case e.Tool.Key
            Case "kSpell"
                Dim mychk As New C1Spell

                mychk.CustomDictFilesCount = 1
                mychk.CustomDictFiles(0) = AppPath & "\CustDict.txt"
                If (txtMemo.Text = "") Then
                    Exit Sub
                End If
                ' TopMost is turned off during the check so the spell-check window can come up
                ' above this form, then set back to True, whatever it was before.
                Me.TopMost = False
                mychk.CheckControl(txtMemo)
                Me.TopMost = True
                If mychk.BadWordCount > 0 Then
                    MessageBox.Show("Spelling check complete. " & mychk.BadWordCount & " typing errors.")
                Else
                    MessageBox.Show("Done spell checking. No spelling errors.")
                End If

            Case Else
                gp_SpellCheckToolClick(sender, e, txtMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the style from the current selection so a size change keeps bold, italic, underline
    ''' and strikeout; for example a bold italic selection set to size 12 becomes Arial 12 Bold
    ''' Italic. Resume Next lets the remaining steps run if one raises.
    ''' </summary>
    Private Sub cmbFontSize_SelectedIndexChanged()
        If fb_IsLoading = True Then Exit Sub
        On Error Resume Next
        fntStyle = FontStyle.Regular
        If txtMemo.SelectionFont.Bold = True Then fntStyle = fntStyle Or FontStyle.Bold
        If txtMemo.SelectionFont.Italic = True Then fntStyle = fntStyle Or FontStyle.Italic
        If txtMemo.SelectionFont.Underline = True Then fntStyle = fntStyle Or FontStyle.Underline
        If txtMemo.SelectionFont.Strikeout = True Then fntStyle = fntStyle Or FontStyle.Strikeout

        li_fontsize = CType(CType(TBSpell.Tools.Item("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text, Integer)

        'Only if Font is locked,it should keep same font name
        If TBSpell.Tools.Item("kFontList").SharedProps.Enabled Then ls_fontName = CType(TBSpell.Tools.Item("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Text

        txtMemo.SelectionFont = New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle)
    End Sub

    ''' <summary>
    ''' Same rebuild as cmbFontSize_SelectedIndexChanged, reading the Value of both tools, and run
    ''' when a font name is picked.
    ''' </summary>
    Private Sub cmbFontList_SelectedIndexChanged()
        If fb_IsLoading = True Then Exit Sub
        On Error Resume Next
        fntStyle = FontStyle.Regular
        If txtMemo.SelectionFont.Bold = True Then fntStyle = fntStyle Or FontStyle.Bold
        If txtMemo.SelectionFont.Italic = True Then fntStyle = fntStyle Or FontStyle.Italic
        If txtMemo.SelectionFont.Underline = True Then fntStyle = fntStyle Or FontStyle.Underline
        If txtMemo.SelectionFont.Strikeout = True Then fntStyle = fntStyle Or FontStyle.Strikeout

        li_fontsize = CType(CType(TBSpell.Tools.Item("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value, Integer)

        'Only if Font is locked,it should keep same font name
        If TBSpell.Tools.Item("kFontList").SharedProps.Enabled Then ls_fontName = CType(TBSpell.Tools.Item("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Value

        txtMemo.SelectionFont = New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle)
    End Sub

    ''' <summary>
    ''' Routes toolbar value changes to the font handlers by tool key; the key names must match the
    ''' keys tested in the two handlers.
    ''' </summary>
    Private Sub TB_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged
        Select Case e.Tool.Key
            Case "kFontSize"
                cmbFontSize_SelectedIndexChanged()
            Case "kFontList"
                cmbFontList_SelectedIndexChanged()
        End Select
    End Sub

    ''' <summary>
    ''' Flag pairs 1 to 3 follow the same enable rule as the reimbursable and paid pairs; their
    ''' captions come from fp_SetCustomLabels.
    ''' </summary>
    Private Sub chkFlag3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlag3.Click
        If chkFlag3.CheckState = CheckState.Checked Then
            optFlag3Y.Enabled = True
            optFlag3N.Enabled = True
        Else
            optFlag3Y.Enabled = False
            optFlag3N.Enabled = False
        End If
    End Sub

    Private Sub chkFlag1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlag1.Click
        If chkFlag1.CheckState = CheckState.Checked Then
            optFlag1Y.Enabled = True
            optFlag1N.Enabled = True
        Else
            optFlag1Y.Enabled = False
            optFlag1N.Enabled = False
        End If
    End Sub

    Private Sub chkFlag2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlag2.Click
        If chkFlag2.CheckState = CheckState.Checked Then
            optFlag2Y.Enabled = True
            optFlag2N.Enabled = True
        Else
            optFlag2Y.Enabled = False
            optFlag2N.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The billable Y/N pair is enabled by this Click handler only; the CheckedChanged handler
    ''' above does nothing.
    ''' </summary>
    Private Sub chkSetBillable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetBillable.Click
        If chkSetBillable.CheckState = CheckState.Checked Then
            optBillableY.Enabled = True
            optBillableN.Enabled = True
        Else
            optBillableY.Enabled = False
            optBillableN.Enabled = False
        End If
    End Sub
End Class
