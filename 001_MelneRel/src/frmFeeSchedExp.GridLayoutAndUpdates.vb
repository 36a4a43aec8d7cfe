' Sets up and guards the editing grid for fee schedule expense rows. InitializeLayout hides the
' key and audit columns, sets captions, column order, currency formats and widths. AfterCellUpdate
' keeps EmployeeID/EGID and ExpID/XGID mutually exclusive, copies cost, markup and tax values from
' the EC table when an ExpID is chosen, and recomputes Amount. BeforeRowUpdate then checks the
' row, fills defaults and stamps LastUpdated, or else cancels the commit. Both handlers do nothing
' while fi_AddNewMode is -1, and both switch grid events off while they write cells so their own
' writes do not re-raise them.
Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region

    Private Sub gridFSExp_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridFSExp.InitializeLayout
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' Changes are pushed to the data source on every cell change, not only when the row is
        ' left, so BeforeRowUpdate runs after each committed edit.
        gridFSExp.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange

        With gridFSExp.DisplayLayout.Bands(0)
            ' FSCounter and LastUpdated are hidden because BeforeRowUpdate fills them, not the
            ' user.
            .Columns("FSCounter").Hidden = True
            .Columns("LastUpdated").Hidden = True
            .Columns("QBLinkID").Hidden = True
            ' Disabled keeps LastUpdated read-only even if it is shown again through the column
            ' chooser.
            .Columns("LastUpdated").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("FSExpID").Hidden = True


            .Columns("EmployeeID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("EmployeeID").Header.Caption = "Emp ID"
            ' The header stays short while the column chooser shows the configured custom label
            ' from gs_Employee_CusLabels(0).
            .Columns("EmployeeID").ColumnChooserCaption = gs_Employee_CusLabels(0) & " ID"
            .Columns("EmployeeID").Header.VisiblePosition = 0

            .Columns("EGID").Header.Caption = "EG ID"
            .Columns("EGID").Header.VisiblePosition = 1
            .Columns("EGID").ColumnChooserCaption = gs_Employee_CusLabels(0) & " Group"

            .Columns("ExpID").Header.Caption = "EC ID"
            .Columns("ExpID").Header.VisiblePosition = 2
            .Columns("ExpID").ColumnChooserCaption = gs_ExpenseCode_CusLabels(0) & " ID"

            .Columns("XGID").Header.Caption = "XG ID"
            .Columns("XGID").Header.VisiblePosition = 3
            .Columns("XGID").ColumnChooserCaption = gs_ExpenseCode_CusLabels(0) & " Group"

            .Columns("ExpCost").Header.Caption = "Cost"
            ' Currency format "c" is applied with BQNumberFormatInfo rather than the thread
            ' culture.
            .Columns("ExpCost").Format = "c"
            .Columns("ExpCost").FormatInfo = [Global].BQNumberFormatInfo
            .Columns("ExpCost").Header.VisiblePosition = 4

            .Columns("FSExpMarkup").Header.Caption = "MU %"
            .Columns("FSExpMarkup").Header.VisiblePosition = 5
            ' Markup, Tax2, Tax3 and Reimbursable still get captions and positions, so they fall
            ' into their set order if a user unhides them from the chooser.
            .Columns("FSExpMarkup").Hidden = True
            .Columns("FSExpMarkup").ColumnChooserCaption = "Markup Percent"

            .Columns("Tax1_Rate").Header.Caption = "Tax1"
            .Columns("Tax1_Rate").Header.VisiblePosition = 6
            .Columns("Tax2_Rate").Header.Caption = "Tax2"
            .Columns("Tax2_Rate").Header.VisiblePosition = 7
            .Columns("Tax2_Rate").Hidden = True
            .Columns("Tax3_Rate").Header.Caption = "Tax3"
            .Columns("Tax3_Rate").Header.VisiblePosition = 8
            .Columns("Tax3_Rate").Hidden = True
            .Columns("Reimbursable").Header.Caption = "Reimb"
            .Columns("Reimbursable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("Reimbursable").ColumnChooserCaption = "Reimbursable"
            .Columns("Reimbursable").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Reimbursable").Header.VisiblePosition = 9
            .Columns("Reimbursable").Hidden = True

            ' Amount is a derived value written by AfterCellUpdate; here it only gets the currency
            ' format.
            .Columns("Amount").Format = "c"
            .Columns("Amount").FormatInfo = [Global].BQNumberFormatInfo

        End With

        ' Widths are in pixels and are applied through the event's layout, which is the same band
        ' configured above.
        With e.Layout.Bands(0)
            .Columns("Employeeid").Width = 130
            .Columns("EGID").Width = 50
            .Columns("ExpID").Width = 75
            .Columns("XGID").Width = 50
            .Columns("ExpCost").Width = 75
            .Columns("FSExpMarkup").Width = 35
            .Columns("Tax1_Rate").Width = 45
            .Columns("Tax2_Rate").Width = 45
            .Columns("Tax3_Rate").Width = 45
            .Columns("Reimbursable").Width = 55
            .Columns("Amount").Width = 75

        End With

    End Sub


    Private Sub gridFSExp_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridFSExp.BeforeRowUpdate

        'validate data on the row and if OK, then update LastUpdated field

        Dim s As String

        On Error GoTo Err_Handler

        ' While fi_AddNewMode is -1 the row is committed with no checks, defaults or timestamp.
        If fi_AddNewMode = -1 Then Exit Sub

        ' A last row whose FSCounter is still empty is let through untouched: no validation, no
        ' GUID and no cancel.
        If e.Row Is gridFSExp.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.Last) Then
            s = e.Row.Cells("Fscounter").Text & ""
            If s = "" Then Exit Sub
        End If


        'turn off AllEventsEnabled to prevent infinite loop
        gridFSExp.EventManager.AllEventsEnabled = False

        '--------- generate a new GUID for FSCounter key if key is blank (consistent<should have AutoAssignGUID properly set>)--------
        If e.Row.Cells("FSCounter").Text & "" = "" Then e.Row.Cells("FSCounter").Value = System.Guid.NewGuid.ToString

        'if Employee fields and Expense fields are all blank, delete the row and exit
        If Trim(e.Row.Cells("EmployeeID").Text) = "" And Trim(e.Row.Cells("EGID").Text) = "" And Trim(e.Row.Cells("ExpID").Text) = "" And Trim(e.Row.Cells("XGID").Text) = "" Then
            'just let it go. An accountig formula may have been deleted...This is the 
            'primary use of this grid to delete things

        ElseIf (gridFSExp.ActiveRow.Cells("EmployeeID").Text.Trim = "" Or IsDBNull(gridFSExp.ActiveRow.Cells("EmployeeID"))) And (gridFSExp.ActiveRow.Cells("EGID").Text.Trim = "" Or IsDBNull(gridFSExp.ActiveRow.Cells("EGID"))) Then
            MessageBox.Show("Entry ignored: Employee ID or Employee Group ID was blank", "Change Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ElseIf (e.Row.Cells("ExpID").Text.Trim = "" Or IsDBNull(e.Row.Cells("ExpID"))) And (e.Row.Cells("XGID").Text.Trim = "" Or IsDBNull(e.Row.Cells("XGID"))) Then
            MessageBox.Show("Entry ignored: Expense ID or Expense Group ID was blank.", "Change Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else
            'test for nulls and sets defaults if needed
            If Trim(e.Row.Cells("fsExpID").Text & "") = "" Then
                ' A row with no fsExpID is tied to whatever schedule is currently selected in
                ' cmbExpFS.
                e.Row.Cells("fsExpID").Value = cmbExpFS.Value
            End If
            ' Reimbursable is normalized to VB boolean values: null becomes 0, any nonzero value
            ' (for example 1) becomes -1, and 0 stays 0.
            If IsDBNull(e.Row.Cells("Reimbursable").Value) Then
                e.Row.Cells("Reimbursable").Value = 0
            ElseIf e.Row.Cells("Reimbursable").Value <> 0 Then
                e.Row.Cells("Reimbursable").Value = -1
            Else
                e.Row.Cells("Reimbursable").Value = 0
            End If
            ' The timestamp is the current local time converted to UTC.
            e.Row.Cells("LastUpdated").Value = TimeZone.CurrentTimeZone.ToUniversalTime(Now())

            gridFSExp.EventManager.AllEventsEnabled = True
            'in order to update LastUpdated field
            Exit Sub

        End If

        ' In fbInAddNewMode, the second-to-last EFSDetails row is deleted before cancelling. For
        ' example, with 10 rows, index 8 is removed.
        If fbInAddNewMode Then
            dsEFS.Tables("EFSDetails").Rows(dsEFS.Tables("EFSDetails").Rows.Count - 2).Delete()
            e.Cancel = True
        Else
            e.Cancel = True
        End If

        gridFSExp.EventManager.AllEventsEnabled = True

        Exit Sub

Err_Handler:
        ' After a runtime error, events are restored and the error is reported. e.Cancel keeps
        ' whatever value it had, so the update is not necessarily cancelled.
        gridFSExp.EventManager.AllEventsEnabled = True
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmEFS_gridFSExp_BeforeRowUpdate()", False, True)

    End Sub

    ''' <summary>
    ''' Runs after each committed cell edit. It changes sibling cells of the row, and
    ''' BeforeRowUpdate later checks them.
    ''' </summary>
    Private Sub gridFSExp_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridFSExp.AfterCellUpdate
        If fi_AddNewMode = -1 Then Exit Sub

        Dim s, es1, es2, et1, et2, et3, s1 As String
        Dim ldrs() As DataRow
        Dim ArEx As System.OverflowException

        ' The wait cursor is reset in Finally on every path.
        Cursor.Current = Cursors.WaitCursor

        Try
            With gridFSExp
                'turn off aftercellupdate and beforerowupdate events - error handler 
                'to prevent infinite loop
                .EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)
                ' Only these two events are switched off, but Finally turns all grid events on
                ' again.
                .EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.BeforeRowUpdate, False)

                ' The edits go to ActiveRow, which is taken to be the row that owns e.Cell.
                With .ActiveRow
                    Select Case e.cell.Column.Key.ToUpper
                        Case "EMPLOYEEID"
                            If Trim(e.cell.Text) <> "" Then
                                ' EmployeeID and EGID are kept exclusive. Filling one clears the
                                ' other, and clearing one leaves the other alone.
                                .Cells("EGID").Value = ""  'disallow percent allocation by EG ID 
                            End If

                        Case "EGID"
                            If Trim(e.cell.Text) <> "" Then
                                .Cells("EmployeeID").Value = ""  'disallow percent allocation by Employee 
                            End If

                        Case "EXPID"
                            If Trim(e.cell.Text) <> "" Then
                                .Cells("XGID").Value = "" 'disallow Expense Code Group when person is selected
                            Else
                                ' A blank ExpID skips the lookup and leaves the cost fields as
                                ' they were.
                                Exit Select
                            End If

                            ' Single quotes are doubled so the ID is a valid RowFilter literal. If
                            ' no EC row matches, ldrs(0) throws and the outer Catch reports it.
                            ldrs = dsEFS.Tables("EC").Select("ExpID='" & .Cells("ExpID").Text.Trim.Replace("'", "''") & "'")
                            ' Missing numeric values become "0" so the CDec calls below never see
                            ' an empty string. Reimbursable is copied without a default.
                            s = ldrs(0).Item("ExpCost") & ""
                            If s = "" Then s = "0"

                            es1 = ldrs(0).Item("ExpMarkup") & ""
                            If es1 = "" Then es1 = "0"
                            et1 = ldrs(0).Item("Tax1_Rate") & ""
                            If et1 = "" Then et1 = "0"
                            et2 = ldrs(0).Item("Tax2_Rate") & ""
                            If et2 = "" Then et2 = "0"
                            et3 = ldrs(0).Item("Tax3_Rate") & ""
                            If et3 = "" Then et3 = "0"
                            s1 = ldrs(0).Item("Reimbursable") & ""

                            '.Cells("ExpID").Value is the expenseid cell which has not been updated yet
                            .Cells("ExpCost").Value = s
                            .Cells("FSExpMarkup").Value = es1
                            .Cells("Tax1_Rate").Value = et1
                            .Cells("Tax2_Rate").Value = et2
                            .Cells("Tax3_Rate").Value = et3
                            .Cells("Reimbursable").Value = s1

                            ' Markup is applied first, then the three tax rates are added
                            ' together, not compounded. For example, cost 100, markup 10, taxes 5,
                            ' 3 and 0 give 110, then 110 × 1.08 = 118.8.
                            .Cells("amount").Value = CStr(CDec(s) * (1 + CDec(es1) / 100))
                            .Cells("amount").Value = CStr(CDec(.Cells("amount").Text) * (1 + CDbl(et1) / 100 + CDbl(et2) / 100 + CDbl(et3) / 100))

                            ldrs = Nothing

                        Case "XGID"
                            If Trim(e.cell.Text) <> "" Then
                                .Cells("EXPID").Value = "" 'disallow Expense id when expense group is selected
                            End If

                        ' Any change to cost, markup, a tax rate or Amount itself recomputes
                        ' Amount from the other cells. A value typed directly into Amount is
                        ' therefore replaced.
                        Case "EXPCOST", "FSEXPMARKUP", "TAX1_RATE", "TAX2_RATE", "TAX3_RATE", "AMOUNT"
                            '<only this block when the amount, markup, and taxes are changed>

                            et1 = .Cells("Tax1_Rate").Text & ""
                            et2 = .Cells("Tax2_Rate").Text & ""
                            et3 = .Cells("Tax3_Rate").Text & ""
                            es1 = .Cells("FSExpMarkup").Text & ""
                            s = .Cells("ExpCost").Text & ""
                            If et1 = "" Then et1 = "0"
                            If et2 = "" Then et2 = "0"
                            If et3 = "" Then et3 = "0"
                            If es1 = "" Then es1 = "0"
                            If s = "" Then s = "0"

                            ' A cleared numeric cell is set to 0 so it matches the "0" defaults
                            ' used in the calculation.
                            If e.Cell.Value & "" = "" Then e.Cell.Value = 0

                            Try
                                .Cells("amount").Value = CStr(CDec(s) * (1 + CDec(es1) / 100))
                                .Cells("amount").Value = CStr(CDec(.Cells("amount").Text) * (1 + CDbl(et1) / 100 + CDbl(et2) / 100 + CDbl(et3) / 100))
                            Catch ArEx
                                'do nothing. Eliminate the crash because of string too long
                            End Try

                            '   most common changes -  - goes to default
                        Case "9"
                        Case "10"
                        Case "11"

                    End Select

                End With

            End With

        Catch Ex As Exception
            ' Failures, including a failed EC lookup, are reported through gp_ErrHandler with the
            ' current Err.Number.
            gp_ErrHandler(Err.Number, "", "frmFeeSchedExp_gridFSExp_AfterCellUpdate", False, True)
        Finally
            Cursor.Current = Cursors.Default
            'in order to update LastUpdated field

            'False above here, re-enable back again for update to work
            gridFSExp.EventManager.AllEventsEnabled = True
        End Try

    End Sub


End Class
