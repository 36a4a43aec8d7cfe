' Holds the toolbar handling and the project-phase creation logic for a dialog that serves several
' modes, chosen by DialogType: merge, project phase, set amount and control cloning.
' TBMerge_ToolClick routes each toolbar click first by tool key and then by mode to the matching
' handler. In phase mode, fp_FillProjectPhaseRows(False) first loads the parent row drProjectPhase
' into the form and keeps its contract amount in dblTotProjAmount. txtPercofTotalProj_Validating
' uses that amount to turn a percentage into a contract amount. On OK, fp_SaveProjectPhase
' validates the input, checks that the new code:phase ID is free, and has
' fp_FillProjectPhaseRows(True) copy form and parent values into drProjectPhaseTobeAdded. It then
' writes that row through daProj and links it to group 'ALL'.
Option Strict Off
Option Explicit On
Partial Public Class frmProjDialog
    Inherits System.Windows.Forms.Form
    '******************************************************************************
    'toolbar functionality
    '******************************************************************************
#Region "Toolbar functionality"
    ''' <summary>
    ''' The click is dispatched by tool key, then by DialogType. A mode with no case under a key
    ''' does nothing, so CLONE_PRJCTRL has no help and only MERGE reacts to auto-fit.
    ''' </summary>
    Private Sub TBMerge_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBMerge.ToolClick
        Dim errcode As Short = 0
        ' Check the Key property For the identification of which button has been clicked
        Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key
            Case "kAutoFit"
                Select Case DialogType

                    Case DlgType.MERGE
                        ' The state button's Checked value switches the grid between resizing
                        ' every column to fit and no auto-fit.
                        If CType(TBMerge.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                            gridProjects.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                        Else
                            gridProjects.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                        End If

                    ' This case is empty, so the auto-fit button has no effect in phase mode.
                    Case DlgType.ProjectPhase

                End Select
            Case "kHelp"
                Select Case DialogType

                    Case DlgType.MERGE
                        ' Each mode passes its own fixed number to subHelpMerge_Click, so the help
                        ' shown depends on the dialog's current mode.
                        subHelpMerge_Click(285)

                    Case DlgType.ProjectPhase
                        subHelpMerge_Click(148)


                    Case DlgType.SETAMount
                        subHelpMerge_Click(451)

                End Select
            Case "kOK"
                Select Case DialogType

                    Case DlgType.MERGE
                        errcode = fp_MergeProjects()


                        ' A result of -1 from fp_MergeProjects keeps the dialog open. Any other
                        ' value, including the initial 0, closes it.
                        If errcode <> -1 Then
                            Me.Close()
                        End If

                    Case DlgType.ProjectPhase
                        Me.lblProjectPhaseID.Focus()
                        ' fp_SaveProjectPhase closes the form itself only when the save goes
                        ' through. On any validation failure it exits with the dialog still open.
                        fp_SaveProjectPhase()

                    Case DlgType.SETAMount
                        subSetAmtOK_Click()
                    Case DlgType.CLONE_PRJCTRL
                        ' Cloning always asks for confirmation first, using the custom label at
                        ' index 0 in the question. Answering No closes the dialog without cloning.
                        Select Case SetViewBY

                            Case ViewBY.Employee
                                If MessageBox.Show("Are you sure you want to clone the " & gs_Employee_CusLabels(0) & " Control settings?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                    cmdCloneEmpCtrl_Click()
                                Else
                                    Me.Close()
                                End If
                            Case ViewBY.Project
                                If MessageBox.Show("Are you sure you want to clone the " & gs_Project_CusLabels(0) & " Control settings?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                    cmdCloneProjectCtrl_Click()
                                Else
                                    Me.Close()
                                End If
                        End Select
                End Select

            Case "kCancel"
                Select Case DialogType

                    ' Cancel in merge and set-amount modes goes to their own handlers. Phase and
                    ' clone modes simply close.
                    Case DlgType.MERGE
                        subCancelMerge_Click()


                    Case DlgType.ProjectPhase

                        Me.Close()

                    Case DlgType.SETAMount
                        subSetAmtCancel_Click()
                    Case DlgType.CLONE_PRJCTRL
                        Me.Close()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Supplies the nine fixed contract types. fp_SaveProjectPhase compares four of these strings
    ''' exactly, so any renaming must be made in both places.
    ''' </summary>
    Private Sub fp_fillProjectPhaseCombo()
        Dim strCombo() As String

        ' The bound 8 gives nine elements, one for each literal in the initializer.
        strCombo = New String(8) {"Fixed", "Hourly", "Hourly Not to Exceed", _
                                  "Marketing", "Overhead", "Percentage", "Recurring", _
                                  "Recurring With Cap", "Recurring + Expense"}
        Me.cmbContractType.DataSource = strCombo
    End Sub
    ''' <summary>
    ''' A DefaultValue of 0 means rows created from this table start at 0, not DBNull, in flag and
    ''' calc_ total columns the form never sets. A column name missing from the table makes
    ''' Columns(name) return Nothing and the assignment throw.
    ''' </summary>
    Private Sub fp_DefaultSettings()

        Dim tbl As DataTable = dsProjectPhase.Tables("ProjectPhase")
        tbl.Columns("ProjectIsPhase").DefaultValue = 0
        tbl.Columns("SkipTEEval").DefaultValue = 0
        tbl.Columns("SkipELEval").DefaultValue = 0
        tbl.Columns("StopatLimit").DefaultValue = 0
        tbl.Columns("ACRateSwitch").DefaultValue = 0
        tbl.Columns("Use_EmpfromBudgetOnly").DefaultValue = 0
        tbl.Columns("Use_ACfromBudgetOnly").DefaultValue = 0
        tbl.Columns("Use_ECfromBudgetOnly").DefaultValue = 0
        tbl.Columns("Joint_Invoice").DefaultValue = 0
        tbl.Columns("Email_Invoice").DefaultValue = 0
        tbl.Columns("PreventTEEL").DefaultValue = 0
        tbl.Columns("SeparatePhaseInvoice").DefaultValue = 0
        tbl.Columns("calc_TotLaborCostWOExtra").DefaultValue = 0
        tbl.Columns("calc_TotLaborCostExtra").DefaultValue = 0
        tbl.Columns("calc_TotalLaborCostAmt").DefaultValue = 0
        tbl.Columns("calc_TotalLaborBillAmtWOExtra").DefaultValue = 0
        tbl.Columns("calc_TotalExtraLaborBillAmt").DefaultValue = 0
        tbl.Columns("calc_TotalLaborBillAmt").DefaultValue = 0
        tbl.Columns("calc_TotNonReimbExpCost").DefaultValue = 0
        tbl.Columns("calc_TotReimbExpCost").DefaultValue = 0
        tbl.Columns("calc_TotalExpCostAmt").DefaultValue = 0
        tbl.Columns("ProjectCost").DefaultValue = 0
        tbl.Columns("calc_TotalExpBillAmt").DefaultValue = 0
        tbl.Columns("calc_TotalAmtBillable").DefaultValue = 0
        tbl.Columns("calc_TotalAmtBilled").DefaultValue = 0
        tbl.Columns("calc_TotalAmtPaid").DefaultValue = 0
        tbl.Columns("calc_TotalAmtOwed").DefaultValue = 0
        tbl.Columns("calc_RetainerPaid").DefaultValue = 0
        tbl.Columns("calc_Total_bHours").DefaultValue = 0
        tbl.Columns("calc_Total_aHours").DefaultValue = 0
        tbl.Columns("AutoApproveTE").DefaultValue = 0
        tbl.Columns("AutoApproveEL").DefaultValue = 0
        tbl.Columns("SendInvToContact").DefaultValue = 0
        tbl.Columns("ProjectConAmt").DefaultValue = 0
        tbl.Columns("ContractLaborAmount").DefaultValue = 0
        tbl.Columns("ContractExpAmount").DefaultValue = 0
        tbl.Columns("UseProjectMemoOnInv").DefaultValue = 0
        tbl.Columns("AlwaysInBR").DefaultValue = 0
        tbl.Columns("NoTax").DefaultValue = 0
        ' This releases only the local reference; the column defaults stay on the table.
        tbl = Nothing


    End Sub
    ''' <summary>
    ''' Runs in order: check for blank fields, check the contract amount for the capped types, check
    ''' that the ID is unique, then build and write the row, then insert the group link. Any failing
    ''' step shows a message and returns before anything is written.
    ''' </summary>
    Private Sub fp_SaveProjectPhase()

        Dim bError As Boolean

        Dim sMsg, sSQL As String

        Dim bLaborContAmount As Boolean

        Dim sNewProjectID As String

        Dim objCount As String
        Dim errDuplicateProjectPhaseID As Exception
        Dim errAddDetail As Exception

        Try


            bError = False

            ' sMsg starts as Nothing, which &= treats as an empty string. Each blank field appends
            ' its label and ", ".
            If txtCode.Text.Trim = String.Empty Then
                bError = True
                sMsg &= gs_Project_CusLabels(0) & " Code, "

            End If

            If txtPhase.Text.Trim = String.Empty Then
                bError = True
                sMsg &= gs_Project_CusLabels(0) & " Phase, "

            End If

            If bError Then
                ' Strips the trailing ", ". For example, "Project Code, Project Phase, " becomes
                ' "Project Code, Project Phase", and " cannot be blank." is then added.
                sMsg = sMsg.Remove(sMsg.Length - 2)
                MessageBox.Show(sMsg & " cannot be blank.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Only Fixed, Hourly Not to Exceed, Percentage and Recurring With Cap need a contract
            ' amount. The other types skip this check.
            If cmbContractType.Text.Trim = "Fixed" Or cmbContractType.Text.Trim = "Hourly Not to Exceed" Or cmbContractType.Text.Trim = "Percentage" Or cmbContractType.Text.Trim = "Recurring With Cap" Then
                bLaborContAmount = False
                If txtContractAmt.Text.Trim = "" Then
                    bLaborContAmount = True
                End If

                Try
                    ' The parse decides the result even when the text is empty, because
                    ' Decimal.Parse("") throws and the catch flags the amount. Currency style
                    ' accepts values such as "$1,200.00" under the current culture, while "0" or
                    ' "-5" are rejected.
                    If Decimal.Parse(txtContractAmt.Text.Trim, System.Globalization.NumberStyles.Currency) <= 0 Then
                        bLaborContAmount = True
                    Else
                        bLaborContAmount = False
                    End If
                Catch ex As Exception
                    bLaborContAmount = True
                End Try

                If bLaborContAmount Then
                    MessageBox.Show("You need to specify a contract amount greater than zero.", "BillQuick", _
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtContractAmt.Focus()
                    Exit Sub
                End If
            End If


            Try

                ' Replace removes every ':' from the trimmed code. For example, "ABC:" becomes
                ' "ABC" before it is joined with the phase.
                If Me.txtCode.Text.Trim.EndsWith(":") Then
                    Me.txtCode.Text = Me.txtCode.Text.Trim.Replace(":", "")
                End If
                ' The new ID is code, colon, phase; for example, "ABC" and "01" give "ABC:01".
                sNewProjectID = Me.txtCode.Text.Trim & ":" & Me.txtPhase.Text.Trim
                sSQL = "SELECT COUNT(*) FROM Project WHERE ProjectID = '" & sNewProjectID.Replace("'", "''") & "';"
                objCount = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                ' The scalar comes back as text. An empty result or "0" means the ID is free, and
                ' any other count sends the user back to the selected phase text.
                If objCount <> "" And objCount <> "0" Then
                    MsgBox("The " & gs_Project_CusLabels(0) & " ID is already in use. Please" & vbCrLf & "provide a different value for the Phase.", MsgBoxStyle.Information, "Message")
                    Me.txtPhase.Focus()
                    Me.txtPhase.SelectAll()
                    Exit Sub
                End If

            Catch errDuplicateProjectPhaseID
                MessageBox.Show(errDuplicateProjectPhaseID.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


            ' This adds drProjectPhaseTobeAdded to dsProjectPhase, which is what makes HasChanges
            ' true below.
            fp_FillProjectPhaseRows(True)
            If dsProjectPhase.HasChanges() Then

                ' The phase row is written before the group insert. If the insert below fails, its
                ' error is shown and the saved row stays.
                daProj.Update(dsProjectPhase.Tables("ProjectPhase"))
                ' Logs a delimited record of user, "Project", "New" and the new ProjectID. The
                ' fields are separated by "~" and Chr(246).
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project~" & Chr(246) & "~" & "New" & "~" & Chr(246) & "~" & drProjectPhaseTobeAdded.Item("ProjectID"))
                Try
                    ' Both branches insert the same link row: a braced new GUID, the code:phase ID
                    ' with quotes doubled, group 'ALL', and the current time converted to UTC.
                    ' They differ only in date delimiters, quotes for the SQL provider and # for
                    ' the others.
                    If gs_DataProvider.ToUpper = "SQL" Then
                        sSQL = "INSERT INTO ProjectGroupDetail(PGDetailID,ProjectID,PGID, LastUpdated) VALUES( '{" & _
                        System.Guid.NewGuid.ToString() & "}','" & txtCode.Text.Replace("'", "''") & ":" & txtPhase.Text.Replace("'", "''") & _
                        "','ALL', '" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                        gf_ExecuteQuery(sSQL, Nothing)

                    Else
                        sSQL = "INSERT INTO ProjectGroupDetail(PGDetailID,ProjectID,PGID, LastUpdated) VALUES('{" & _
                        System.Guid.NewGuid.ToString() & "}','" & txtCode.Text.Replace("'", "''") & ":" & txtPhase.Text.Replace("'", "''") & _
                        "','ALL', #" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "#);"
                        gf_ExecuteQuery(sSQL, Nothing)
                    End If
                Catch errAddDetail
                    MessageBox.Show(errAddDetail.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            End If 'dsProjectPhase.HasChanges()
            ' The form closes whether or not a row was written. The code after Close still runs
            ' and puts the new ID into frmProject's search box.
            Me.Close()

            CType(frmProject.DefInstance.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = txtCode.Text & ":" & txtPhase.Text
            ' OKClicked is set only on this path, so the caller can tell a completed save from a
            ' cancel or a validation exit.
            OKClicked = True


        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' With isFinal False, the form is seeded from the parent row drProjectPhase. With True, the
    ''' new phase row is built from the form and the parent row and added to the table.
    ''' drProjectPhase must be set before either mode, and drProjectPhaseTobeAdded before the final
    ''' one.
    ''' </summary>
    Private Sub fp_FillProjectPhaseRows(Optional ByVal isFinal As Boolean = False)
        If Not isFinal Then


            Me.txtCode.Text = Me.drProjectPhase("ProjectCode") & ""
            Me.cmbContractType.Text = Me.drProjectPhase("ProjectConType") & ""
            ' The parent's contract amount is kept as the base for the percentage-to-amount
            ' calculation in txtPercofTotalProj_Validating.
            dblTotProjAmount = Me.drProjectPhase("ProjectConAmt")

            txtPhase.Focus()
        Else

            ' drProjectPhaseTobeAdded must be a new, detached row of this table. Rows.Add throws
            ' if the row already belongs to a table.
            drProjectPhaseTobeAdded.BeginEdit()
            Me.txtCode.Text = Me.txtCode.Text.Trim
            Me.txtPhase.Text = Me.txtPhase.Text.Trim

            If Me.txtCode.Text.EndsWith(":") Then
                Me.txtCode.Text = Me.txtCode.Text.Replace(":", "")
            End If

            drProjectPhaseTobeAdded.Item("ProjectID") = txtCode.Text & ":" & txtPhase.Text
            drProjectPhaseTobeAdded.Item("Projectcode") = Me.txtCode.Text
            drProjectPhaseTobeAdded.Item("ProjectPhase") = Me.txtPhase.Text
            ' iiif maps an empty text or DBNull to 0.0 before CDbl, so an empty percentage is
            ' stored as 0.
            drProjectPhaseTobeAdded.Item("PhasePercent") = CDbl(iiif(Me.txtPercofTotalProj.Text))
            ''Create Project must have a Project Name
            If Me.txtProjName.Text.Trim = "" Then
                drProjectPhaseTobeAdded.Item("ProjectName") = Me.txtDesc.Text
                Try
                    If Me.txtDesc.Text.Trim = "" Then
                        drProjectPhaseTobeAdded.Item("ProjectName") = drProjectPhase.Item("ProjectName")
                    End If
                Catch Ex As Exception

                End Try

            Else
                drProjectPhaseTobeAdded.Item("ProjectName") = Me.txtProjName.Text
            End If

            drProjectPhaseTobeAdded.Item("PhaseDescription") = Me.txtDesc.Text
            drProjectPhaseTobeAdded.Item("ProjectConType") = Me.cmbContractType.Text
            ' The same entered amount fills both the contract amount and the contract labor
            ' amount.
            drProjectPhaseTobeAdded.Item("ProjectConAmt") = CDbl(iiif(Me.txtContractAmt.Text))
            drProjectPhaseTobeAdded.Item("ContractLaborAmount") = CDbl(iiif(Me.txtContractAmt.Text))
            drProjectPhaseTobeAdded.Item("ProjectStartDate") = Now.Date
            ' From here the phase inherits the parent's address, client, employee, fee schedules,
            ' terms, currency, tax, invoicing, interest and approval settings unchanged.
            drProjectPhaseTobeAdded.Item("ProjectStreet") = Me.drProjectPhase.Item("ProjectStreet")
            drProjectPhaseTobeAdded.Item("ProjectStreet2") = Me.drProjectPhase.Item("ProjectStreet2")
            drProjectPhaseTobeAdded.Item("ProjectCity") = Me.drProjectPhase.Item("ProjectCity")
            drProjectPhaseTobeAdded.Item("ProjectState") = Me.drProjectPhase.Item("ProjectState")
            drProjectPhaseTobeAdded.Item("ProjectCountry") = Me.drProjectPhase.Item("ProjectCountry")
            drProjectPhaseTobeAdded.Item("ProjectZip") = Me.drProjectPhase.Item("ProjectZip")
            drProjectPhaseTobeAdded.Item("ClientID") = Me.drProjectPhase.Item("ClientID")
            drProjectPhaseTobeAdded.Item("EmployeeID") = Me.drProjectPhase.Item("EmployeeID")
            drProjectPhaseTobeAdded.Item("FSID") = Me.drProjectPhase.Item("FSID")
            drProjectPhaseTobeAdded.Item("FSID2") = Me.drProjectPhase.Item("FSID2")
            drProjectPhaseTobeAdded.Item("FSExpID") = Me.drProjectPhase.Item("FSExpID")
            drProjectPhaseTobeAdded.Item("TermID") = Me.drProjectPhase.Item("TermID")
            drProjectPhaseTobeAdded.Item("CurrencyID") = Me.drProjectPhase.Item("CurrencyID")
            ' -1 is True in VB, marking the row as a phase. ParentProjectID ties it back to the
            ' parent's ProjectID.
            drProjectPhaseTobeAdded.Item("ProjectISPhase") = -1
            drProjectPhaseTobeAdded.Item("ParentProjectID") = Me.drProjectPhase.Item("ProjectID")
            drProjectPhaseTobeAdded.Item("ProjectStatus") = "Active"
            drProjectPhaseTobeAdded.Item("NoTax") = Me.drProjectPhase.Item("NoTax")
            drProjectPhaseTobeAdded.Item("MainServiceTax") = Me.drProjectPhase.Item("MainServiceTax")
            drProjectPhaseTobeAdded.Item("MainExpenseTax") = Me.drProjectPhase.Item("MainExpenseTax")
            drProjectPhaseTobeAdded.Item("Email_Invoice") = Me.drProjectPhase.Item("Email_Invoice")
            drProjectPhaseTobeAdded.Item("Joint_Invoice") = Me.drProjectPhase.Item("Joint_Invoice")
            drProjectPhaseTobeAdded.Item("ProjectIRate") = Me.drProjectPhase.Item("ProjectIRate")
            drProjectPhaseTobeAdded.Item("ProjectIRateDays") = Me.drProjectPhase.Item("ProjectIRateDays")

            drProjectPhaseTobeAdded.Item("ACRateSwitch") = Me.drProjectPhase.Item("ACRateSwitch")
            drProjectPhaseTobeAdded.Item("CliConID") = Me.drProjectPhase.Item("CliConID")
            drProjectPhaseTobeAdded.Item("ProfileCode") = Me.drProjectPhase.Item("ProfileCode")
            drProjectPhaseTobeAdded.Item("SkipTEEVal") = Me.drProjectPhase.Item("SkipTEEVal")
            drProjectPhaseTobeAdded.Item("SkipELEval") = Me.drProjectPhase.Item("SkipELEval")
            drProjectPhaseTobeAdded.Item("ProjectPONum") = Me.drProjectPhase.Item("ProjectPONum")
            drProjectPhaseTobeAdded.Item("AutoApproveTE") = Me.drProjectPhase.Item("AutoApproveTE")
            drProjectPhaseTobeAdded.Item("AutoApproveEL") = Me.drProjectPhase.Item("AutoApproveEL")
            drProjectPhaseTobeAdded.Item("SendInvToContact") = Me.drProjectPhase.Item("SendInvToContact")
            drProjectPhaseTobeAdded.Item("UseProjectMemoOnInv") = Me.drProjectPhase.Item("UseProjectMemoOnInv")

            drProjectPhaseTobeAdded.Item("AlwaysInBR") = Me.drProjectPhase.Item("AlwaysInBR")
            drProjectPhaseTobeAdded.EndEdit()
            ' Adding the row gives it the Added state, so daProj.Update in fp_SaveProjectPhase
            ' inserts it.
            Me.dsProjectPhase.Tables("ProjectPhase").Rows.Add(Me.drProjectPhaseTobeAdded)
        End If

    End Sub

    Private Sub txtPercofTotalProj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPercofTotalProj.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' A KeyAscii of 0 after gp_DoNumKeyPress marks the key as rejected, and the key is then
        ' swallowed through e.Handled.
        gp_DoNumKeyPress(Me.txtPercofTotalProj, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Turns a field or column value into a number for CDbl. DBNull and "" become 0.0, and other
    ''' values go through CDbl. A value CDbl cannot convert shows the exception message.
    ''' </summary>
    Private Function iiif(ByVal ob As Object) As Object
        Try
            If ob Is DBNull.Value Then
                iiif = 0.0
            ElseIf CStr(ob) = "" Then
                iiif = 0.0
            Else
                iiif = CDbl(ob)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Runs on every activation, not only the first, and puts focus on the first input of the
    ''' current mode.
    ''' </summary>
    Private Sub frmProjDialog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Select Case DialogType

            Case DlgType.MERGE
                txtMergeProjCode.Focus()


            Case DlgType.SETAMount
                txtSettleAmt.Focus()

            Case DlgType.ProjectPhase
                Me.txtPhase.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' A blank field becomes "0". Values above 100 are refused, and e.Cancel keeps focus in the
    ''' box. Otherwise the contract amount is the parent amount times the percentage over 100; for
    ''' example, 10000 at 25 gives 2500, formatted with [Global].DecimalPlaces decimals.
    ''' </summary>
    Private Sub txtPercofTotalProj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPercofTotalProj.Validating
        Try
            If Me.txtPercofTotalProj.Text.Trim = "" Then
                Me.txtPercofTotalProj.Text = "0"
            End If
            If CDbl(txtPercofTotalProj.Text) > 100 Then
                MessageBox.Show("Percentage Value is too large.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            Else
                Dim dblPercentage As Decimal = Decimal.Parse(txtPercofTotalProj.Text.Trim)
                txtContractAmt.Text = Format(CDbl(dblTotProjAmount * CDbl(txtPercofTotalProj.Text) / 100), "Currency")
                txtContractAmt.Text = FormatCurrency(txtContractAmt.Text, [Global].DecimalPlaces).ToString


            End If
        Catch ex As System.OverflowException
            MessageBox.Show("Percentage Value is too large.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        Catch ex As Exception
            MessageBox.Show("Percentage Value is not Valid.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Swallows the delimiter, quote and colon keys and the characters ^ % &amp; ; [ ]. Keeping ':'
    ''' out of the phase preserves the single colon that joins code and phase in ProjectID.
    ''' </summary>
    Private Sub txtPhase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhase.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = AsciiKeys.Delimter Or KeyAscii = AsciiKeys.Quotes Or KeyAscii = AsciiKeys.Colon Or e.KeyChar = "^" Or e.KeyChar = "%" Or e.KeyChar = "&" Or e.KeyChar = ";" Or e.KeyChar = "[" Or e.KeyChar = "]" Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same character filter to the code, phase and description boxes. A rejected key
    ''' is swallowed by setting e.Handled.
    ''' </summary>
    Private Sub txtCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhase.KeyPress, txtDesc.KeyPress, txtCode.KeyPress

        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = AsciiKeys.Delimter Or KeyAscii = AsciiKeys.Quotes Or KeyAscii = AsciiKeys.Colon Or e.KeyChar = "^" Or e.KeyChar = "%" Or e.KeyChar = "&" Or e.KeyChar = ";" Or e.KeyChar = "[" Or e.KeyChar = "]" Then
            KeyAscii = 0
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

#End Region


End Class
