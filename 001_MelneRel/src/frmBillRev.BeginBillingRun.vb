' Runs a billing pass on the review form. It first disables the toolbar and checks the minimum
' bill amount and the from/to combos for the current view. It then rebuilds the grid through
' fp_GenerateBills between BeginUpdate and EndUpdate, and builds a message from the unapproved
' counts held in fs_UnApprovedTE and fs_UnApprovedEL. If that notification preference is on, the
' user can open an unapproved-entries report, filtered by the period dates and the formula from
' ff_getFilters. Last, it sets button state from the grid's row count and re-enables the toolbar;
' the error path restores the grid and toolbar too.
Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any error jumps to bye, which re-enables the form and toolbar so the screen is not left
    ''' locked.
    ''' </summary>
    Public Sub cmdBegin_Click()
        On Error GoTo bye
        Dim s_Msg As String
        Dim ls_filters As String
        Dim echo() As String
        Dim filters() As String
        Dim dramt As String
        Dim cramt As String
        Dim ls_TripDir As String
        Dim ls_sql As String
        ' Tracks whether BeginUpdate is pending, so the handler calls EndUpdate only when
        ' generation was interrupted.
        Dim lb_GridUpdating As Boolean = False
        'Disable the toolbar icons until this subroutine is complete
        With TB
            ' Percent, refresh and close stay disabled until the run finishes or fails.
            .Tools("kPercent").SharedProps.Enabled = False
            .Tools("kRefresh").SharedProps.Enabled = False
            .Tools("kClose").SharedProps.Enabled = False
        End With

        ValidateMinBillAmt()

        Dim sCriteria As String = cmbViewBy.Text.Trim
        ' Each case matches either the custom label or the default text, and both combos of the
        ' range pair are validated with a fresh CancelEventArgs whose Cancel result is never read.
        ' The group cases match only the custom label: if gs_Client_CusLabels(0) were "Customer",
        ' "Customer Group" would select cboCG and cboCG2.
        Select Case sCriteria
            Case gs_Project_CusLabels(0), "Project"
                cboCG_Validating(cmbProject, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cmbProject2, New System.ComponentModel.CancelEventArgs())
            Case gs_Project_CusLabels(0) & " Manager", "Project Manager"
                cboCG_Validating(cmbEmp, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cmbEmp2, New System.ComponentModel.CancelEventArgs())
            Case gs_Client_CusLabels(0), "Client"
                cboCG_Validating(cmbClient, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cmbClient2, New System.ComponentModel.CancelEventArgs())
            Case gs_Client_CusLabels(0) & " Manager", "Client Manager"
                cboCG_Validating(cboClientMgr, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cboClientMgr2, New System.ComponentModel.CancelEventArgs())
            Case gs_Client_CusLabels(0) & " Group"
                cboCG_Validating(cboCG, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cboCG2, New System.ComponentModel.CancelEventArgs())
            Case gs_Project_CusLabels(0) & " Group"
                cboCG_Validating(cboPG, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cboPG2, New System.ComponentModel.CancelEventArgs())
            Case gs_Project_CusLabels(0) & " Manager Group"
                cboCG_Validating(cboEG, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cboEG2, New System.ComponentModel.CancelEventArgs())
            Case "Contract Type"
                cboCG_Validating(cboContractType, New System.ComponentModel.CancelEventArgs())
                cboCG_Validating(cboContractType2, New System.ComponentModel.CancelEventArgs())
        End Select


        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        With gridBR
            .Enabled = True
            ' The flag is set right after BeginUpdate, so an error raised inside fp_GenerateBills
            ' reaches the handler with the flag True.
            .BeginUpdate()
            lb_GridUpdating = True
            fp_GenerateBills()
            .EndUpdate()
            lb_GridUpdating = False
        End With


        s_Msg = ""


        ' Both "" and "0" mean there are no unapproved time entries.
        If fs_UnApprovedTE = "" Or fs_UnApprovedTE = "0" Then
            'the user does not have any unapproved time record
        Else
            s_Msg = "BillQuick found " & fs_UnApprovedTE & " Un-Approved Time Record(s) that are within the time" & vbCrLf
            s_Msg = s_Msg & "period that you are billing for. Time entries must be Approved before they can be" & vbCrLf
            s_Msg = s_Msg & "processed for billing." & vbCrLf
            fs_UnApprovedTE = ""
        End If
        ' With no time message, the expense message stands alone with the approval instruction.
        ' Otherwise it is appended with "also" and shorter wording, so the instruction appears
        ' once.
        If fs_UnApprovedEL = "" Or fs_UnApprovedEL = "0" Then
            'the user does not have any unapproved expense record
        ElseIf s_Msg = "" Then
            'no unapproved time record
            s_Msg = "BillQuick found " & fs_UnApprovedEL & " Un-Approved Expense Record(s) that are within the time" & vbCrLf
            s_Msg = s_Msg & "period that you are billing for. Expense entries must be Approved before they can be" & vbCrLf
            s_Msg = s_Msg & "processed for billing." & vbCrLf
        Else
            'there are some unapproved time entries
            s_Msg = s_Msg & vbCrLf
            s_Msg = s_Msg & "BillQuick also found " & fs_UnApprovedEL & " Un-Approved Expense Record(s) that are within the time" & vbCrLf
            s_Msg = s_Msg & "period that you are billing for." & vbCrLf
        End If
        fs_UnApprovedTE = ""
        fs_UnApprovedEL = ""
        'Ask the user if he wants to print a report
        If s_Msg <> "" Then
            ' The prompt appears only when the preference is "0" or empty; any other value
            ' suppresses both the dialog and the report.
            If GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "ON/OFF_TE/EL_NOTIFICATION") = "0" _
            Or GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "ON/OFF_TE/EL_NOTIFICATION") = "" Then
                '- System Level Message Setting
                If s_Msg <> "" Then
                    s_Msg = s_Msg & vbCrLf & vbCrLf
                    s_Msg = s_Msg & "Click Yes to view Un-Approved Time and Expense records." & vbCrLf
                End If
                Dim response As System.Windows.Forms.DialogResult = _
                    DialogResult.None
                ' Button2 makes No the default, so pressing Enter declines the report.
                response = MessageBox.Show(s_Msg, "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If response = Windows.Forms.DialogResult.Yes Then
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ls_TripDir = "Employee\Employee UnApproved Time and Expense.rpt"
                    ls_TripDir = gs_ReportDir & ls_TripDir
                    ls_filters = ""
                    dramt = ""
                    cramt = ""
                    ReDim echo(1)
                    ReDim filters(1)
                    ' The dates are passed as report formula text of the form Date(yyyy,MM,dd),
                    ' filling the periodfrom and periodto parameters that ff_getFilters refers to
                    ' as {@periodfrom} and {@periodto}.
                    dramt = "Date(" & Format(CDate(dateFrom.Value), "yyyy,MM,dd") & ")"
                    echo(0) = "periodfrom"
                    filters(0) = dramt
                    cramt = "Date(" & Format(CDate(dateTo.Value), "yyyy,MM,dd") & ")"
                    echo(1) = "periodto"
                    filters(1) = cramt
                    ls_filters = ff_getFilters()
                    ' echo and filters are parallel arrays, so the name at each index pairs with
                    ' the value at the same index; 2 is their count.
                    gp_PrintReport("PV", ls_TripDir, ls_filters, 2, echo, filters, "", False, "", False)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End If

            End If
        End If

        ' Braces are stripped from gs_LastInvNum before it is shown.
        lblInvNum.Text = Replace(Replace(gs_LastInvNum, "{", ""), "}", "")
        fi_AskUser = True

        ' The first row is activated and the buttons enabled only when generation produced rows;
        ' fp_SetBRSecurity runs after the buttons are enabled.
        If gridBR.Rows.Count > 0 Then
            gridBR.Rows(0).Activated = True
            fp_ChangeButtonState(True)
            fp_SetBRSecurity()
        Else
            'There is no bill item in the layout, disable the buttons
            fp_ChangeButtonState(False)
        End If
        ' The detail-click flags are reset on every successful run.
        fb_TEDetailsClicked = False
        fb_ELDetailsClicked = False
        'enable icon and other options after this subroutine
        With TB
            .Tools("kPercent").SharedProps.Enabled = True
            .Tools("kRefresh").SharedProps.Enabled = True
            .Tools("kClose").SharedProps.Enabled = True
        End With

        If fb_DeleteJournalEntries Then
            ' Like with a leading % removes every ProjectJournal row whose LinkID ends in "{}",
            ' whatever its prefix.
            ls_sql = "DELETE FROM ProjectJournal WHERE LinkID Like '%{}'"
            gf_ExecuteQuery(ls_sql, Nothing)
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
' The handler ends any pending grid update before reporting the error under the name
' frmBillRev_cmdBegin_Click.
bye:
        Me.Enabled = True
        If lb_GridUpdating Then
            lb_GridUpdating = False
            gridBR.EndUpdate()
        End If
        TB.Tools("kPercent").SharedProps.Enabled = True
        TB.Tools("kRefresh").SharedProps.Enabled = True
        TB.Tools("kClose").SharedProps.Enabled = True
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBillRev_cmdBegin_Click", False, True)
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the report selection formula: unposted entries (TEPosted=0) whose client or project
    ''' ID falls in the selected from/to range and whose date lies within the period parameters. It
    ''' switches on cmbViewBy.Value, while cmdBegin_Click uses the trimmed Text. Only "Client" and
    ''' "Project" produce a formula; any other view returns Nothing.
    ''' </summary>
    Private Function ff_getFilters() As String

        Select Case cmbViewBy.Value
            Case "Client"
                ff_getFilters = "{TimeExpense.TEPosted}=0 AND ({Project.ClientID} >='" & cmbClient.Value & _
                        "' and {Project.ClientID} <='" & cmbClient2.Value & "') " & _
                        "AND {TimeExpense.TEDate}>={@periodfrom} AND {TimeExpense.TEDate}<={@periodto} "

            Case "Project"
                ff_getFilters = "{TimeExpense.TEPosted}=0 AND ({TimeExpense.ProjectID} >='" & cmbProject.Value & _
                        "' and {TimeExpense.ProjectID} <='" & cmbProject2.Value & "') " & _
                        "AND {TimeExpense.TEDate}>={@periodfrom} AND {TimeExpense.TEDate}<={@periodto} "
        End Select
    End Function

End Class
