' Handles the activity, tax-rate, default-combo and project controls of the timer form, filling
' the entry fields from the selected activity and project. An activity chosen from the dropdown or
' typed and left is matched against the shared "AC" table in f_dsCommon. The match supplies the
' description, the billable flag, three tax rates and, when fb_ACrateSwitch is on, bill and cost
' rates; then fp_CheckForFeeSchedule and fp_DisplayFormat run. Choosing a project first checks its
' PreventTEEL flag in the database, then stores its budget, fee-schedule, contract-type and
' posting settings in form fields. lp_ActivityLeaveEvent later reads the stored contract type when
' it sets the billable box. In both the activity and project dropdowns, row 0 opens the matching
' maintenance form to create a new record instead of selecting one.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

#Region "   declarations"

    '****************************************************************************
    '****************************************************************************
    '  Purpose: Used to enter historical or current time in BillQuick.  Performs
    '  all the necessary inserts in various screens on save/update
    '****************************************************************************
    '****************************************************************************

    'so that we validate it only when there is a change

#End Region

    ''' <summary>
    ''' Shared by the three tax boxes through late binding on sender, which Option Strict Off
    ''' allows. Any text IsNumeric rejects, including empty text, is replaced with 0, so code that
    ''' reads these boxes later always gets a number.
    ''' </summary>
    Private Sub mskTax1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskTax1.Leave, mskTax2.Leave, mskTax3.Leave

        On Error GoTo ErrHandler

        If IsNumeric(sender.Text) = False Then
            ' The integer 0 is converted implicitly, so the box shows "0".
            sender.Text = 0
        End If
        Exit Sub

ErrHandler:
        gp_ErrHandler(Err.Number, Err.Description, "frmTmr_mskTax1,2,3_Leave", False, True)
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mskTax1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskTax1.Enter, mskTax2.Enter, mskTax3.Enter

        ' Selects the whole text, starting from the first character.
        sender.SelectionStart = 0
        ' Selecting the whole rate means the first key typed replaces the old value rather than
        ' adding to it.
        sender.SelectionLength = Len(sender.Text)

    End Sub

    Private Sub cmbAC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAC.Enter

        Cursor.Current = Cursors.WaitCursor
        ' Records the trimmed activity text as it stood when focus arrived; appending ""
        ' guarantees a String even if Text is Nothing.
        fs_GotFocusText = Trim(cmbAC.Text) & ""

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmbAC_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAC.KeyUp

        ' Painting is suspended while the dropdown may scroll; the Finally block turns it back on
        ' however the Select exits.
        cmbAC.BeginUpdate()

        Try

            Select Case e.KeyCode

                ' Confirming or cancelling keys only close an open dropdown; they never scroll it.
                Case Keys.Enter, Keys.Escape, Keys.Tab
                    If cmbAC.IsDroppedDown Then
                        cmbAC.PerformAction(UltraWinGrid.UltraComboAction.CloseDropdown)
                    End If

                ' Editing, modifier and arrow keys leave the list position untouched, so the
                ' user's own navigation is not overridden.
                Case Keys.Back, Keys.ShiftKey, Keys.ControlKey, Keys.Menu, Keys.CapsLock, Keys.Delete, Keys.Down, _
                     Keys.Left, Keys.Right, Keys.Up
                    ' Do nothing.
                    cmbAC.EndUpdate()
                    Return

                Case Else
                    ' For typed characters in a list longer than MaxDropDownItems, the row seven
                    ' above the selection is scrolled into view. For example, with row 20
                    ' selected, row 13 is brought into view. The empty Catch ignores any failure
                    ' here, such as no selected row or an index below 7.
                    If cmbAC.Rows.Count > cmbAC.MaxDropDownItems Then

                        ' Force the last row to appear in the visible region by scrolling it into view.
                        If cmbAC.ActiveRowScrollRegion.IsLastVisibleRegion Then
                            cmbAC.ActiveRowScrollRegion.ScrollRowIntoView(cmbAC.Rows(cmbAC.SelectedRow.Index - 7))
                        End If
                    End If
            End Select

        Catch ex As Exception

        Finally
            cmbAC.EndUpdate()
        End Try

    End Sub
    ''' <summary>
    ''' Validates whatever is in cmbAC when focus leaves it. Empty text skips the lookup but still
    ''' runs fp_DisplayFormat. A code missing from the "AC" table clears the combo and returns
    ''' before fp_DisplayFormat. A known code fills the same fields as cmbAC_AfterCloseUp, except
    ''' the memo.
    ''' </summary>
    Private Sub lp_ActivityLeaveEvent()

        Dim ldbool_Billable As Boolean                                          'Billable flag when reading the Activity table
        Dim larr_DataRow() As DataRow

        Try

            'If nothing in the Activity field then do nothing else check if the value in it is valid.
            'Invalid entries are not allowed.

            If cmbAC.Text.Trim.Length = 0 Then

            Else
                ' Single quotes are doubled so the DataTable.Select filter stays valid; for
                ' example, A'B becomes 'A''B'.
                larr_DataRow = f_dsCommon.Tables("AC").Select("ActivityID = '" & cmbAC.Text.Replace("'", "''") & "'")
                If larr_DataRow.Length > 0 Then

                    If IsDBNull(larr_DataRow(0)("ActivityDescription")) = False Then
                        txtDesc.Text = larr_DataRow(0)("ActivityDescription")
                    End If

                    ' An empty contract type defaults to HOURLY. The default is written back to
                    ' the form field, so later checks see it too.
                    If fs_CurrProjectConType = String.Empty Then
                        fs_CurrProjectConType = "HOURLY"
                    End If

                    ' ldbool_Billable starts False, so a DBNull flag counts as not billable.
                    If IsDBNull(larr_DataRow(0)("ActivityBillable")) = False Then
                        ldbool_Billable = larr_DataRow(0)("ActivityBillable")
                    End If

                    ' A billable activity is still left unchecked on MARKETING or OVERHEAD
                    ' projects. The comparison upper-cases the stored type, so it ignores case.
                    If ldbool_Billable = False Then
                        chkBill.CheckState = CheckState.Unchecked
                    ElseIf ldbool_Billable = True Then
                        If fs_CurrProjectConType.ToUpper = "MARKETING" Or fs_CurrProjectConType.ToUpper = "OVERHEAD" Then
                            chkBill.CheckState = CheckState.Unchecked
                        Else
                            chkBill.CheckState = CheckState.Checked
                        End If
                    End If

                    ' Appending "" turns a DBNull rate into an empty string instead of raising;
                    ' lp_NoTaxValue then runs on the three filled boxes.
                    mskTax1.Text = larr_DataRow(0)("Tax1_Rate") & ""
                    mskTax2.Text = larr_DataRow(0)("Tax2_Rate") & ""
                    mskTax3.Text = larr_DataRow(0)("Tax3_Rate") & ""

                    lp_NoTaxValue()

                    'Use the bill rates and cost rates from Activity table
                    If fb_ACrateSwitch = True Then
                        ' An activity rate is used only when it is present and non-zero; otherwise
                        ' the employee rate is used. For example, an AC_BillRate of 0 puts
                        ' fs_BillRateFromEmp in mskBR. When fb_ACrateSwitch is off, neither rate
                        ' box is touched.
                        If IsDBNull(larr_DataRow(0)("AC_BillRate")) = False Then
                            If larr_DataRow(0)("AC_BillRate") <> 0 Then
                                mskBR.Text = CStr(larr_DataRow(0)("AC_BillRate")) & ""
                            Else
                                mskBR.Text = fs_BillRateFromEmp
                            End If
                        Else
                            mskBR.Text = fs_BillRateFromEmp
                        End If
                        If IsDBNull(larr_DataRow(0)("AC_CostRate")) = False Then
                            If larr_DataRow(0)("AC_CostRate") <> 0 Then
                                mskCR.Text = CStr(larr_DataRow(0)("AC_CostRate")) & ""
                            Else
                                mskCR.Text = fs_CostRateFromEmp
                            End If
                        Else
                            mskCR.Text = fs_CostRateFromEmp
                        End If
                    End If

                    'Check for any changes in the FeeSchedule settings at the Activity level
                    'Note: The CheckForFeeSchedule function needs to be called after the ActivityID is validated.

                    fp_CheckForFeeSchedule()

                Else
                    ' An unknown code is erased so it cannot be saved. Exit Sub still runs the
                    ' Finally block, which restores the cursor.
                    cmbAC.Text = ""
                    Exit Sub
                End If


            End If

            'disable some combos
            fp_DisplayFormat()

        Catch ex As Exception

            ' ErrorToString() returns the description of the error the Catch just set in Err.
            gp_ErrHandler(Err.Number, ErrorToString(), "frmTimer_ActivityLeaveEvent", False, True)

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Typing a code and tabbing away goes through the same validation as the explicit leave
    ''' routine.
    ''' </summary>
    Private Sub cmbAC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAC.Leave

        lp_ActivityLeaveEvent()

    End Sub

    ''' <summary>
    ''' Clearing the default activity combo also unchecks chkDefaultAC, so the checkbox is never on
    ''' with no code; the project handler below does the same with chkDefaultProj.
    ''' </summary>
    Private Sub cmbDefaultAC_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDefaultAC.AfterCloseUp

        If sender.text.Trim.Length = 0 Then
            chkDefaultAC.Checked = False
        End If

    End Sub

    Private Sub cmbDefaultProj_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDefaultProj.AfterCloseUp

        If sender.text.Trim.Length = 0 Then
            chkDefaultProj.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Shared by cmbAC and cmbDefaultAC. Columns are fetched by key, so the bound table must
    ''' contain ActivityID, ActivityDescription and ActivityBillable, or the lookup raises.
    ''' </summary>
    Private Sub cmbAC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbAC.InitializeLayout, cmbDefaultAC.InitializeLayout

        Dim lo_Band As UltraWinGrid.UltraGridBand
        Dim Col As Integer

        lo_Band = e.Layout.Bands(0)

        With lo_Band

            .Columns("ActivityID").Header.Caption = "ID"
            .Columns("ActivityID").Header.VisiblePosition = 0
            .Columns("ActivityID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ActivityID").Width = 100

            .Columns("ActivityDescription").Header.Caption = "Description"
            .Columns("ActivityDescription").Header.VisiblePosition = 1
            .Columns("ActivityDescription").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ActivityDescription").Width = 200

            .Columns("ActivityBillable").Header.Caption = "Billable"
            .Columns("ActivityBillable").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("ActivityBillable").Header.VisiblePosition = 2
            .Columns("ActivityBillable").Width = 50
            .Columns("ActivityBillable").Style = UltraWinGrid.ColumnStyle.CheckBox

            'Force the grid to display only the visible columns

            For Col = 0 To .Columns.Count - 1
                ' Every column whose key is not one of the three shown is hidden, including any
                ' column added to the source later.
                With .Columns(Col)
                    If .Key = "ActivityID" _
                        Or .Key = "ActivityDescription" _
                        Or .Key = "ActivityBillable" Then
                        'display this column
                    Else
                        .Hidden = True
                    End If
                End With
            Next Col


        End With

        'Set the color scheme for the activitycodes of various status

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' Runs for every dropdown close. Row 0 is treated as an "add new" entry, not as an activity. A
    ''' real selection is read from ActiveRow cells and then looked up in the "AC" table for rates
    ''' and the memo. Unlike the leave routine, the billable box here ignores the project's contract
    ''' type.
    ''' </summary>
    Private Sub cmbAC_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAC.AfterCloseUp
        Dim lcmb_AC As UltraWinGrid.UltraCombo
        Dim lbool_Billable As Boolean
        Dim ls_TmrCmbACName As String
        Dim larr_DataRow() As DataRow
        Dim ls_Msg As String
        Dim Ex2 As System.Exception
        Dim Ex1 As System.Exception

        Cursor.Current = Cursors.WaitCursor

        Try

            lcmb_AC = CType(sender, UltraWinGrid.UltraCombo)


            ls_TmrCmbACName = lcmb_AC.Name

            If Not lcmb_AC.SelectedRow Is Nothing _
                    AndAlso lcmb_AC.SelectedRow.Index = 0 Then

                ' With Alt held, the close is ignored entirely; Return still passes through
                ' Finally, which restores the cursor.
                If Control.ModifierKeys = Keys.Alt Then
                    Return
                End If

                Select Case ls_TmrCmbACName

                    Case "cmbAC"

                        ' When security is on, a zero in any of the three permission entries
                        ' blocks the add. Because And is not short-circuited, all three entries
                        ' are converted even when security is off.
                        If gb_SecurityOn = True _
                                        And (CDbl(gi_MainSec(1)) = 0 Or CDbl(gi_ActivitySec(0)) = 0 Or CDbl(gi_ActivitySec(3)) = 0) Then
                            MessageBox.Show("You don't have permission to add a new " & gs_ActivityCode_CusLabels(0), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            With frmActivity.DefInstance
                                .MdiParent = frmMain.DefInstance
                                ' A minimized form (1) is restored to normal (0) before it is
                                ' shown and put into edit mode for a new row.
                                If .WindowState = 1 Then
                                    .WindowState = 0
                                End If
                                .Show()
                                .BringToFront()
                                .gridActivity.PerformAction(UltraGridAction.EnterEditMode, True, True)
                            End With
                        End If

                End Select

                ' Clearing the selection keeps the "add new" row from staying as the combo's
                ' value.
                lcmb_AC.SelectedRow = Nothing

            End If

            'If it's a new activity, no need to check the values of this new activity
            If cmbAC.ActiveRow Is Nothing Then
                ' With no active row there is nothing to copy; Finally still resets the cursor.
                Exit Sub
            End If

            txtDesc.Text = Trim(cmbAC.ActiveRow.Cells("ActivityDescription").Text) & ""

            If Trim(cmbAC.ActiveRow.Cells("ActivityBillable").Text) <> "" Then
                ' The cell text, such as "True", is converted to Boolean implicitly; an empty cell
                ' leaves the flag False.
                lbool_Billable = Trim(cmbAC.ActiveRow.Cells("ActivityBillable").Text) & ""
            End If

            If lbool_Billable = False Then
                chkBill.CheckState = CheckState.Unchecked
            ElseIf lbool_Billable = True Then
                chkBill.CheckState = CheckState.Checked
            End If

            mskTax1.Text = cmbAC.ActiveRow.Cells("Tax1_Rate").Text & ""
            mskTax2.Text = cmbAC.ActiveRow.Cells("Tax2_Rate").Text & ""
            mskTax3.Text = cmbAC.ActiveRow.Cells("Tax3_Rate").Text & ""

            lp_NoTaxValue()

            If f_dsCommon.Tables("AC").Rows.Count > 0 Then
                ' Unlike the leave routine, this lookup trims the text before doubling quotes.
                larr_DataRow = f_dsCommon.Tables("AC").Select("ActivityID = '" & Trim(cmbAC.Text).Replace("'", "''") & "'")
            End If

            If larr_DataRow.Length > 0 Then
                'Use the bill rates and cost rates from Activity table
                If fb_ACrateSwitch = True Then
                    If IsDBNull(larr_DataRow(0)("AC_BillRate")) = False Then
                        If larr_DataRow(0)("AC_BillRate") <> 0 Then
                            mskBR.Text = CStr(larr_DataRow(0)("AC_BillRate")) & ""
                        Else
                            mskBR.Text = fs_BillRateFromEmp
                        End If
                    Else
                        mskBR.Text = fs_BillRateFromEmp
                    End If
                    If IsDBNull(larr_DataRow(0)("AC_CostRate")) = False Then
                        If larr_DataRow(0)("AC_CostRate") <> 0 Then
                            mskCR.Text = CStr(larr_DataRow(0)("AC_CostRate")) & ""
                        Else
                            mskCR.Text = fs_CostRateFromEmp
                        End If
                    Else
                        mskCR.Text = fs_CostRateFromEmp
                    End If
                End If

                'Copy the comments from Activity Table to the Timer

                If larr_DataRow(0)("AC_Memo") & "" <> "" Then

                    ' An empty memo box takes the activity memo without asking; a non-empty one is
                    ' replaced only if the user agrees.
                    If Trim(txtMemo.Text) = "" Then 'if the rtb is empty just copy the memo

                        Try
                            ' RichTextBox.Rtf rejects text that is not valid RTF by raising, so
                            ' the plain-text fallback loads the memo as ordinary text.
                            txtMemo.Rtf = larr_DataRow(0)("AC_Memo") & ""
                        Catch Ex1
                            txtMemo.Text = larr_DataRow(0)("AC_Memo") & ""
                        End Try

                    Else

                        '*** ask the user

                        ls_Msg = "The " & gs_ActivityCode_CusLabels(0) & " Code you selected has a standard memo" & vbLf
                        ls_Msg = ls_Msg & "assigned to it. Would you like to replace the current" & vbLf
                        ls_Msg = ls_Msg & "memo with the standard memo?" & vbLf & vbLf

                        ' Answering No keeps the memo already typed.
                        If MessageBox.Show(ls_Msg, "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                            Try
                                txtMemo.Rtf = larr_DataRow(0)("AC_Memo") & ""
                            Catch Ex2
                                txtMemo.Text = larr_DataRow(0)("AC_Memo") & ""
                            End Try

                        End If

                    End If

                End If

            End If

            'Check for any changes in the FeeSchedule settings at the Activity level
            'Note: The CheckForFeeSchedule function needs to be called after the ActivityID is validated.

            fp_CheckForFeeSchedule()

            ' Pending window messages are processed before the display-format pass runs.
            System.Windows.Forms.Application.DoEvents()

            fp_DisplayFormat()

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            gp_ExceptionHandler(ex, True, False)

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Opens help topic 62 for this form through gp_ShowHelp; any error is reported to
    ''' gp_ErrHandler instead of propagating.
    ''' </summary>
    Private Sub cmdHelp_Click()

        Dim li_HelpID As Integer

        On Error GoTo ErrHandler

        li_HelpID = 62
        mdlDrabevia.gp_ShowHelp(li_HelpID, Me)

        Exit Sub

ErrHandler:

        gp_ErrHandler(Err.Number, Err.Description, "frmTimer_cmdhelp_Click()", False, True)

    End Sub

    ''' <summary>
    ''' Uses the same row-0 "add new" pattern as the activity combo, then validates the chosen
    ''' project before any of its settings are stored.
    ''' </summary>
    Private Sub cmbProj_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProj.AfterCloseUp
        ' Note that 0 refers to  FALSE and -1 is referred to as TRUE Microsoft has recommended following all  examples to use 0 = FALSE and -1 = TRUE
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim lcmb_Project As UltraWinGrid.UltraCombo
            Dim vbPreventTEEL As Short
            Dim dbCmbProjName As String
            Dim StrSQL As String

            lcmb_Project = CType(sender, UltraWinGrid.UltraCombo)

            dbCmbProjName = lcmb_Project.Name

            If Not lcmb_Project.SelectedRow Is Nothing _
                                AndAlso lcmb_Project.SelectedRow.Index = 0 Then

                If Control.ModifierKeys = Keys.Alt Then
                    Return
                End If

                Select Case dbCmbProjName

                    Case "cmbProj"

                        ' When security is on, a zero in the main entry or either project entry
                        ' denies creating a project.
                        If gb_SecurityOn = True _
                                   And (CDbl(gi_MainSec(16)) = 0 Or CDbl(gi_ProjectSec(0)) = 0 Or CDbl(gi_ProjectSec(3)) = 0) Then
                            MessageBox.Show("You don't have permission to add a new " & gs_Project_CusLabels(0), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            With frmProject.DefInstance
                                .MdiParent = frmMain.DefInstance
                                If .WindowState = 1 Then
                                    .WindowState = 0
                                End If
                                .Show()
                                .BringToFront()
                                ' A minimized project form is restored, shown and started on a new
                                ' record.
                                .cmdNew_Click()
                            End With
                        End If
                End Select

                lcmb_Project.SelectedRow = Nothing

            End If

            If cmbProj.SelectedRow Is Nothing Then
                Exit Sub
            End If

            StrSQL = "SELECT (PreventTEEL) FROM Project "
            ' The ID comes from ActiveRow, not SelectedRow, and single quotes are doubled for the
            ' SQL literal.
            StrSQL = StrSQL & "WHERE ProjectID = '" & Trim(cmbProj.ActiveRow.Cells("PROJECTID").Text).Replace("'", "''") & "'"
            ' The scalar is cast to Int16. Only -1 blocks time entry, and every other value lets
            ' the selection through.
            vbPreventTEEL = CType(gf_ExecuteQueryScalar(StrSQL, Nothing), Int16)
            Select Case vbPreventTEEL
                Case -1
                    MessageBox.Show(" You cannot record time on this project" & vbCrLf &
                    " because its Prevent Time Entry Status is True",
                    "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Leaving here clears the blocked project and skips all project updates, so
                    ' those keep the previous project's values.
                    cmbProj.Text = ""
                    Exit Sub
            End Select

            ' BudgetID and the two budget-only flags are captured after the PreventTEEL check, so
            ' they change only when entry is allowed.
            fs_budgetID = cmbProj.ActiveRow.Cells("BudgetID").Text & ""

            ' These flags come from the Value of each cell and are converted with CBool; a value
            ' that cannot be converted raises and goes to gp_ExceptionHandler.
            fb_Use_AcfromBudgetOnly = CBool(cmbProj.ActiveRow.Cells("Use_ACfromBudgetOnly").Value)
            fb_Use_EmpfromBudgetOnly = CBool(cmbProj.ActiveRow.Cells("Use_EmpfromBudgetOnly").Value)

            txtName.Text = Trim(cmbProj.ActiveRow.Cells("ProjectName").Text) & ""

            ' The fee-schedule ID and contract type stay in form fields; lp_ActivityLeaveEvent
            ' later reads the contract type to decide whether a billable activity stays checked.
            fs_CurrProjFS = gf_GetCorrectFSID(Trim(cmbProj.ActiveRow.Cells("PROJECTID").Text) & "")
            fs_CurrProjectConType = Trim(cmbProj.ActiveRow.Cells("ProjectConType").Text) & ""
            fb_StopatLimit = CBool(cmbProj.ActiveRow.Cells("StopatLimit").Value)
            ' AutoApproveTE is converted to Short and kept in fi_AutoPost.
            fi_AutoPost = CShort(cmbProj.ActiveRow.Cells("AutoApproveTE").Value)

            ' The form caption becomes the project ID and name joined by a space, and the same
            ' text is copied to gs_formcaption.
            Text = Trim(cmbProj.Text) & " " & Trim(txtName.Text)
            gs_formcaption = Text

            'Check for any changes in the FeeSchedule settings at the Project/Activity level
            'Note: The CheckForFeeSchedule function needs to be called after the ActivityID is validated.

            fp_CheckForFeeSchedule()

        Catch ex As Exception

            ' Exceptions here go to gp_ExceptionHandler with different flags from the activity
            ' handler; the cursor is reset in Finally either way.
            gp_ExceptionHandler(ex, False, True)

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

End Class
