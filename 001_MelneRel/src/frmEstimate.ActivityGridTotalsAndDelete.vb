' Maintains an estimate's activity and expense grids and the running totals shown beside them, and
' handles the new, delete-row and delete-estimate commands. Picking an estimate in cmbBudgetID
' moves the shared currency manager cMgr and reloads details through fp_GetEstimateDetails. The
' grid events then set up the activity layout and compute each row's amount. The expense total is
' read from the database, and fp_BudgetTotal adds the activity, expense and misc figures shown on
' screen. Every path that deletes or changes data ends by writing a "~"+Chr(246)+"~" separated
' line through WriteToEventLogFile, with the user, the action and the estimate ID.
Partial Public Class frmEstimate
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads a different estimate only when the chosen text differs from fs_LastID, so closing the
    ''' list on the current estimate does not reload it. Setting cMgr.Position to the selected row
    ''' index keeps the form's bound controls on the same record before fp_GetEstimateDetails
    ''' refreshes the grids. Any failure goes to gp_ErrHandler and puts the default cursor back.
    ''' </summary>
    Friend Sub cmbBudgetID_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBudgetID.AfterCloseUp


        If cmbBudgetID.Rows.Count < 1 Then Exit Sub

        On Error GoTo L0

        If fs_LastID <> cmbBudgetID.Text Then
            fbIsInAddNewEstimateMode = False
            If Not cmbBudgetID.SelectedRow Is Nothing Then
                cMgr.Position = cmbBudgetID.SelectedRow.Index

                fp_GetEstimateDetails()

            End If
        End If

        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimate_cmbBudgetID_Click", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Passes the event args, 200 and the form name to the shared column chooser routine, so the
    ''' grid's chooser dialog is customised in one place.
    ''' </summary>
    Private Sub gridBudgetActivity_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridBudgetActivity.BeforeColumnChooserDisplayed
        gp_CustomizeColChooserDialog(e, 200, Me.Name)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs when the activity grid binds. It sorts on a single header click, keeps a fixed add row
    ''' at the top, and commits each cell edit at once. It also hides the key and link columns and
    ''' adds an unbound Decimal "total" column, which gridBudgetActivity_InitializeRow fills in.
    ''' </summary>
    Private Sub gridBudgetActivity_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridBudgetActivity.InitializeLayout
        With gridBudgetActivity.DisplayLayout
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
            .Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
        End With
        gridBudgetActivity.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange

        With gridBudgetActivity.DisplayLayout.Bands(0)
            .Columns("BAID").Hidden = True
            .Columns("QBLinkID").Hidden = True
            .Columns("BudgetID").Hidden = True
            .Columns("LastUpdated").Hidden = True
            .Columns("EmployeeID").Hidden = True
            .Columns("EmployeeID").Hidden = True
            .Columns("EGID").Hidden = True
            .Columns("EGID").Hidden = True
            .Columns("BADescription").Header.Caption = "Description"
            .Columns("BADescription").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ActivityID").Header.Caption = "ID"
            .Columns("ActivityID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("AGID").Hidden = True
            .Columns("AGID").Hidden = True
            .Columns("BAHours").Header.Caption = "Hrs"
            .Columns("BAHours").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("BAHours").Format = "n"
            .Columns("BAHours").FormatInfo = BQNumberFormatInfo
            .Columns("BARate").Header.Caption = "Rate"
            .Columns("BARate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("BARate").Format = "c"
            .Columns("BARate").FormatInfo = BQNumberFormatInfo
            .Columns("BARate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns.Add("total")
            .Columns("total").Header.Caption = "Amount"
            .Columns("total").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("total").DataType = GetType(Decimal)
            .Columns("total").Format = "c"
            .Columns("total").FormatInfo = BQNumberFormatInfo
            .Columns("total").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("PercentComplete").Hidden = True
            .Columns("PercentComplete").Header.Caption = "% Done"
        End With

        ' Widths are set on the layout from the event args, which is the same layout as
        ' gridBudgetActivity.DisplayLayout used above.
        With e.Layout.Bands(0)
            .Columns("EmployeeID").Width = 130
            .Columns("EGID").Width = 60
            .Columns("BADescription").Width = 180
            .Columns("ActivityID").Width = 75
            .Columns("AGID").Width = 60
            .Columns("BAHours").Width = 45
            .Columns("BARate").Width = 50
            .Columns("Total").Width = 65
            .Columns("PercentComplete").Width = 40
        End With

        'If the template is in Edit mode, allow update
        If gbAllowUpdate Then
            ' The two calls differ only in the fifth flag, which follows gbAllowUpdate, so the
            ' colour scheme reflects whether the estimate may be edited.
            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Else
            'Do not allow Update if changing to edit mode is disallowed in Definitions
            gp_SetColorScheme(sender, False, False, True, False, 10, 0)
        End If

        ' Adds summaries for hours, rate and amount; the rate and total columns are also named in
        ' the last argument.
        gp_SetGridSummary("BAHours,BARate,total", gridBudgetActivity, False, "BARate,total")

        'If we are in add new mode
        If fbIsInAddNewEstimateMode Then
            'hide Percent Total column
            gridBudgetActivity.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = True
        End If
    End Sub

    ''' <summary>
    ''' Computes the unbound "Amount" cell as rate times hours for each row the grid initialises.
    ''' For example, BARate 50 and BAHours 2.5 give 125, formatted to DecimalPlaces.
    ''' </summary>
    Private Sub gridBudgetActivity_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridBudgetActivity.InitializeRow

        Dim sngTot As Decimal
        Dim sngBudgetHours As Decimal
        Dim sngBudgetRate As Decimal

        On Error GoTo L0
        ' A row with a blank BAID, such as the fixed add row before it is saved, gets no amount.
        If Trim(e.Row.Cells("BAID").Text) = "" Then Exit Sub

        ' Grid events are switched off while "total" is written so that the cell change does not
        ' raise grid events again from inside this handler. Both the normal and the error path
        ' switch them back on.
        gridBudgetActivity.EventManager.AllEventsEnabled = False

        'Handles the check if BARate or BAHours value equals DBNull
        'Not handling this will cause Execution Error
        'In this case, set the sngBudgetRate, sngBudgetHours to 0.0 We are dealing with arithematical calculations here.
        If (IsDBNull(e.Row.Cells("BARate").Value) Or Trim(e.Row.Cells("BARate").Text + "") = "") Then
            sngBudgetRate = 0.0
        Else
            sngBudgetRate = e.Row.Cells("BARate").Value
        End If

        If (IsDBNull(e.Row.Cells("BAHours").Value) Or Trim(e.Row.Cells("BAHours").Text + "") = "") Then
            sngBudgetHours = 0.0
        Else
            sngBudgetHours = e.Row.Cells("BAHours").Value
        End If

        sngTot = sngBudgetRate * sngBudgetHours

        e.Row.Cells("total").Value = FormatNumber(sngTot, DecimalPlaces)
        gridBudgetActivity.EventManager.AllEventsEnabled = True

        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "gridBudgetActivity_InitializeRow", False, True)
        gridBudgetActivity.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterColPosChanged, True)
        gridBudgetActivity.EventManager.AllEventsEnabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Binds the activity and expense ID columns to their drop-down value lists, so cells show list
    ''' entries instead of raw IDs.
    ''' </summary>
    Private Sub fp_AttachDropDowns()
        With gridBudgetActivity.DisplayLayout.Bands(0)
            .Columns("ActivityID").ValueList = dropdownActivity
            Application.DoEvents()
        End With

        With gridBudgetExpense.DisplayLayout.Bands(0)
            .Columns("ExpID").ValueList = dropdownExpense
            Application.DoEvents()
        End With

    End Sub

    ''' <summary>
    ''' Computes an expense row's charge amount. It takes units times amount, adds the markup
    ''' percentage of that, then adds each of the three tax rates applied separately to the
    ''' marked-up figure, so the taxes do not compound. For example, units 2, amount 10, markup 15
    ''' and tax1 8 give 20, then 23, then 23 + 1.84 = 24.84.
    ''' </summary>
    Private Sub fp_TotExpAmt(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)

        Dim sExpAmount As String
        Dim sMarkup As String
        Dim sTax1, sTax2, sTax3 As String
        Dim totExpAmt As String
        Dim sExpUnits As String

        'Compute Transaction amount
        sExpUnits = row.Cells("BEUnits").Text.Trim

        sExpUnits = sExpUnits + ""
        ' Blank or null units default to 1, so a row with only an amount still totals that amount.
        If sExpUnits = "" Then
            sExpUnits = "1"
        ElseIf IsDBNull(row.Cells("BEUnits").Value) = False Then
            sExpUnits = row.Cells("BEUnits").Value
        Else
            sExpUnits = "1"
        End If
        sExpAmount = row.Cells("BEAmt").Text.Trim + ""

        ' Blank or null amounts and markups default to 0.
        If sExpAmount = "" Then
            sExpAmount = "0"
        ElseIf IsDBNull(row.Cells("BEAmt").Value) = False Then
            sExpAmount = row.Cells("BEAmt").Value
        Else
            sExpAmount = "0"
        End If
        sMarkup = row.Cells("BEMarkup").Text.Trim
        sMarkup = sMarkup + ""
        If sMarkup = "" Then
            sMarkup = "0"
        ElseIf IsDBNull(row.Cells("BEMarkup").Value) = False Then
            sMarkup = row.Cells("BEMarkup").Value
        Else
            sMarkup = "0"
        End If
        ' Markup is stored as a percentage, so 15 becomes the multiplier 0.15.
        sMarkup = CDbl(sMarkup) * 0.01

        totExpAmt = CDbl(sExpUnits) * CDbl(sExpAmount) + CDbl(sMarkup) * (CDbl(sExpUnits) * CDbl(sExpAmount))

        'Get Tax Rates
        sTax1 = row.Cells("BETax1_Rate").Text.Trim
        sTax1 = sTax1 + ""
        If sTax1 = "" Then sTax1 = "0"
        sTax1 = CDbl(sTax1) * 0.01
        sTax1 = CDbl(sTax1) * totExpAmt

        sTax2 = row.Cells("BETax2_Rate").Text.Trim
        sTax2 = sTax2 + ""
        If sTax2 = "" Then sTax2 = "0"
        sTax2 = CDbl(sTax2) * 0.01
        sTax2 = CDbl(sTax2) * totExpAmt

        sTax3 = row.Cells("BETax3_Rate").Text.Trim
        sTax3 = sTax3 + ""
        If sTax3 = "" Then sTax3 = "0"
        sTax3 = CDbl(sTax3) * 0.01
        sTax3 = CDbl(sTax3) * totExpAmt

        totExpAmt = CDbl(totExpAmt) + CDbl(sTax1) + CDbl(sTax2) + CDbl(sTax3)

        row.Cells("chgAmount").Value = FormatNumber(totExpAmt, DecimalPlaces)
    End Sub


    ''' <summary>
    ''' Reads the current estimate's expense sum from the BudgetExpense table rather than from the
    ''' grid, so it reflects saved rows only. The sum expression comes from gf_BudgetExpenseSum.
    ''' Grouping by BudgetID with a parameterised HAVING filter leaves at most one row, for the ID
    ''' in cmbBudgetID.
    ''' </summary>
    Public Sub fp_BudgetExpenseTotal()

        Dim myCMD As OleDb.OleDbCommand

        Try
            gp_cnGlobal(True)
            Dim ExpTot As Double
            Dim sSQL As String = "SELECT " & gf_BudgetExpenseSum() & " "
            sSQL += " AS ExpenseTotal From BudgetExpense"
            sSQL += " GROUP BY BudgetExpense.BudgetID"
            sSQL = sSQL & " HAVING (((BudgetExpense.BudgetID)=?));"

            myCMD = New OleDb.OleDbCommand(sSQL, cnGlobal)
            myCMD.Parameters.AddWithValue("@BudgetID", Trim(CStr(cmbBudgetID.Value)))

            ' With no expense rows, ExecuteScalar returns Nothing, which leaves ExpTot at 0. A
            ' DBNull sum is skipped for the same result.
            Dim oTot As Object = myCMD.ExecuteScalar()
            If Not IsDBNull(oTot) Then ExpTot = oTot

            ' Totals of zero or less are both shown as a zero currency amount.
            If ExpTot > 0 Then
                lblExpenseTot.Text = FormatCurrency(ExpTot, DecimalPlaces)
            Else
                lblExpenseTot.Text = FormatCurrency("0", DecimalPlaces)
            End If
        Catch ex As Exception
            ' On any error the label is reset to zero before the error is reported, so it never
            ' shows a stale figure.
            lblExpenseTot.Text = FormatCurrency("0", DecimalPlaces)
            gp_ErrHandler(Err.Number, ex.Message, "frmEstimate_fp_BudgetExpenseTotal", False, True)
        End Try
        myCMD = Nothing
    End Sub

    ''' <summary>
    ''' Builds the grand total from the text now shown in the activity and expense labels and the
    ''' misc box. It must therefore run after fp_BudgetActivityTotal and fp_BudgetExpenseTotal have
    ''' refreshed those labels. Empty text counts as 0, and, for example, 125 + 24.84 + 10 shows as
    ''' 159.84 to DecimalPlaces.
    ''' </summary>
    Public Sub fp_BudgetTotal()
        Dim ActTot As String
        Dim ExpTot As String
        Dim MiscTot As String
        Dim total As Double

        ActTot = lblActivityTot.Text.ToString & ""
        If ActTot = "" Then ActTot = 0
        ExpTot = lblExpenseTot.Text.ToString & ""
        If ExpTot = "" Then ExpTot = 0
        MiscTot = mskMisc.Text.ToString & ""
        If MiscTot = "" Then MiscTot = 0
        total = CDbl(ActTot) + CDbl(ExpTot) + CDbl(MiscTot)
        lblBudgetTotal.Text = FormatCurrency(total, DecimalPlaces)

    End Sub


    Private Sub cmdHelp_Click()
        On Error GoTo L0
        ' Opens help topic 55 with this form as the owner.
        Call gp_ShowHelp(55, Me)
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmEstimateet_cmdhelp_Click()", False, True)
    End Sub


    ''' <summary>
    ''' Opens the modal new-ID dialog in estimate mode. It does nothing once blnAddedNew is set.
    ''' </summary>
    Public Sub cmdNew_Click()

        If blnAddedNew = True Then Exit Sub

        ' When gi_EstimateSec(3) is 1, the toolbar's New tool is disabled while the dialog is
        ' open. It is enabled again afterwards and also on the error path.
        If gi_EstimateSec(3) = 1 Then
            TB.Tools.Item("kNew").SharedProps.Enabled = False
        End If

        Dim frmPSB As frmPanSEB

        On Error GoTo L0
        ' gs_Formload is set before the shared dialog instance is shown.
        gs_Formload = "ESTIMATE"
        frmPSB = frmPanSEB.DefInstance
        frmPSB.ShowDialog(Me)
        frmPSB.txtNewID.Focus()
        frmPSB = Nothing

        If gi_EstimateSec(3) = 1 Then
            TB.Tools.Item("kNew").SharedProps.Enabled = True
        End If

        ' After the dialog closes, the form switches into add-new mode, which
        ' gridBudgetActivity_InitializeLayout uses to keep the % Done column hidden.
        fbIsInAddNewEstimateMode = True

        WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Estimate~" + Chr(246) + "~New~" + Chr(246) + "~" + cmbBudgetID.Text.Trim)

        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimate_cmdNew_Click", False, True)
        If gi_EstimateSec(3) = 1 Then
            TB.Tools.Item("kNew").SharedProps.Enabled = True
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the selected rows from the grid on the current tab: tab 0 is the activity grid, and
    ''' any other tab the expense grid. When nothing is selected, a message is shown and nothing is
    ''' deleted.
    ''' </summary>
    Private Sub cmdDelete_Click()

        On Error GoTo L0

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If (tabBudget.SelectedTab.Index = 0) Then
            If (gridBudgetActivity.Selected.Rows.Count < 1) Then
                MessageBox.Show("None of the " & gs_Estimate_Cuslabels(0) & " entry is selected...", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            ' For the activity grid, gridBudgetActivity_AfterRowsDeleted then saves the deletions
            ' and refreshes the totals.
            gridBudgetActivity.DeleteSelectedRows()

        Else
            If (gridBudgetExpense.Selected.Rows.Count < 1) Then
                MessageBox.Show("None of the " & gs_Estimate_Cuslabels(0) & " entry is selected...", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            gridBudgetExpense.DeleteSelectedRows()
        End If

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
L0:
        MsgBox("Error Occurred. frmEstimate_CmdDelete_Click" & ErrorToString(), MsgBoxStyle.Critical, " Error No. " & Err.Number)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends only rows in the Deleted state of the BjtActivity table through dAdapterActivity, so
    ''' other pending edits in the dataset are not saved here. It then recalculates the activity,
    ''' expense and grand totals in that order, because the grand total reads the other two labels.
    ''' </summary>
    Private Sub gridBudgetActivity_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetActivity.AfterRowsDeleted

        On Error GoTo L0

        If dsBudget.HasChanges(DataRowState.Deleted) Then dAdapterActivity.Update(dsBudget.Tables("BjtActivity").Select(Nothing, Nothing, DataViewRowState.Deleted))
        fp_BudgetActivityTotal()
        fp_BudgetExpenseTotal()
        fp_BudgetTotal()

        WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Estimate~" + Chr(246) + "~Modify~" + Chr(246) + "~" + cmbBudgetID.Text.Trim)
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimateet_gridBudgetActivity_AfterRowsDeleted()", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Deletes the whole current estimate after a confirmation whose default button is No. The
    ''' method exits when the Budg table has no rows.
    ''' </summary>
    Private Sub cmdDeleteBudget_Click()

        Dim msg As String
        Dim Response As Short

        If Not dsBudget.Tables("Budg") Is Nothing Then
            If dsBudget.Tables("Budg").Rows.Count < 1 Then Exit Sub
        End If

        On Error GoTo L0
        msg = "Are you sure you want to delete this " + gs_Estimate_Cuslabels(0) + "?"
        Response = MessageBox.Show(msg, "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        ' 6 is the value of DialogResult.Yes.
        If Response = 6 Then
            Dim sBudgetID As String
            Dim drFound() As DataRow
            sBudgetID = cmbBudgetID.Value

            ' Single quotes in the ID are doubled so the DataTable filter expression stays valid.
            ' Only the first matching row is deleted and saved through dAdapterGen.
            drFound = dsBudget.Tables("Budg").Select("BudgetID='" & Replace(sBudgetID, "'", "''") & "'")
            If drFound.Length > 0 Then
                drFound(0).Delete()
                dAdapterGen.Update(dsBudget.Tables("Budg"))
                WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Estimate~" + Chr(246) + "~Delete~" + Chr(246) + "~" + cmbBudgetID.Text.Trim)

                Dim cmd As OleDb.OleDbCommand
                Dim strSQL As String
                cmd = New OleDb.OleDbCommand
                ' Clears BudgetID on every project that pointed at the deleted estimate, so no
                ' project keeps a reference to a missing estimate. The timeout comes from the
                ' registry and falls back to "90".
                strSQL = "UPDATE Project SET BudgetID = NULL WHERE BudgetID = ?"
                gp_cnGlobal(True)
                cmd.CommandType = CommandType.Text
                cmd.CommandText = strSQL
                cmd.Parameters.AddWithValue("@BudgetID", sBudgetID & "")
                cmd.Connection = cnGlobal
                cmd.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                cmd.ExecuteNonQuery()
                cmd.Dispose()

                ' Moves the combo to the first remaining estimate. If none is left, the combo is
                ' cleared and both grids are disabled. In either case fp_GetEstimateDetails
                ' reloads the form.
                If dsBudget.Tables("Budg").Rows.Count > 0 Then
                    cmbBudgetID.Text = cmbBudgetID.Rows(0).Cells("BudgetID").Value
                Else
                    cmbBudgetID.Text = ""
                    gridBudgetActivity.Enabled = False
                    gridBudgetExpense.Enabled = False
                End If

                fp_GetEstimateDetails()

            End If
        End If

        Exit Sub
L0:
        MsgBox("Error Occurred. frmEstimate_CmdDelete_Click" & ErrorToString(), MsgBoxStyle.Critical, " Error No. " & Err.Number)

    End Sub

End Class
