' Applies the same set of changes to every Expense or Activity row in a caller-supplied DataSet
' that matches a filter, then writes the modified rows back through the caller's OleDb adapter and
' closes. Before showing the dialog, the caller sets callingForm, dataSource, dataAdapter,
' selectedID and the dialog position. Load then shows the matching panel and fills that panel's
' two account dropdowns from one AccountList/AccountTypeList query. Each editable value is paired
' with an "include" checkbox. The TextChanged and CheckedChanged handlers tick or clear these
' checkboxes, and Apply copies a value only when its checkbox is ticked. Leave handlers turn
' non-numeric entries into zero, and the toolbar routes Help, Apply and Cancel.
Imports Infragistics.Win.UltraWinTabControl
Imports System.Math
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid

Public Class frmChangeAE

    ''' <summary>
    ''' Chooses between Expense and Activity behaviour. Load, Apply and Help compare it
    ''' case-sensitively with "Expense" or "Activity", so any other spelling leaves those methods
    ''' doing nothing for either branch.
    ''' </summary>
    Private _callingForm As String
    Private _FormName As String
    Private _newLabel As String
    ''' <summary>
    ''' Must contain a table named "Expense" or "Activity", matching callingForm. Apply edits the
    ''' matching rows of this same DataSet object in place and then saves them.
    ''' </summary>
    Private _dataSource As DataSet
    ''' <summary>
    ''' Apply uses it only to call Update on modified rows, so it needs an UpdateCommand for the
    ''' table being edited.
    ''' </summary>
    Private _dataAdapter As OleDb.OleDbDataAdapter
    Private _tableSource As String
    Private _errMessage As String
    Private _OKSelected As Boolean
    ''' <summary>
    ''' Passed to DataTable.Select as a filter expression rather than a single key, so every row it
    ''' matches receives the same changes.
    ''' </summary>
    Private _selectedID As String
    Private _newID As String
    ''' <summary>
    ''' Window position set through dialogTop/dialogLeft; it is applied only in Load, so it must be
    ''' set before the form is shown.
    ''' </summary>
    Private _top, _left As Integer

    Public Property callingForm() As String
        Get
            Return _callingForm
        End Get

        Set(ByVal Value As String)
            _callingForm = Value
        End Set
    End Property

    Public Property newLabel() As String
        Get
            Return _newLabel
        End Get

        Set(ByVal Value As String)
            _newLabel = Value
        End Set
    End Property

    Public Property dataSource() As DataSet
        Get
            Return _dataSource
        End Get

        Set(ByVal Value As DataSet)
            _dataSource = Value
        End Set
    End Property

    Public Property dataAdapter() As OleDb.OleDbDataAdapter
        Get
            Return _dataAdapter
        End Get

        Set(ByVal Value As OleDb.OleDbDataAdapter)
            _dataAdapter = Value
        End Set
    End Property

    Public Property tableSource() As String
        Get
            Return _tableSource
        End Get

        Set(ByVal Value As String)
            _tableSource = Value
        End Set
    End Property

    Public Property errMessage() As String
        Get
            Return _errMessage
        End Get

        Set(ByVal Value As String)
            _errMessage = Value
        End Set
    End Property

    Public Property OKSelected() As Boolean
        Get
            Return _OKSelected
        End Get

        Set(ByVal Value As Boolean)
            _OKSelected = Value
        End Set
    End Property

    Public Property selectedID() As String
        Get
            Return _selectedID
        End Get

        Set(ByVal Value As String)
            _selectedID = Value
        End Set
    End Property

    Public Property newID() As String
        Get
            Return _newID
        End Get

        Set(ByVal Value As String)
            _newID = Value
        End Set
    End Property

    Public Property dialogTop() As Integer
        Get
            Return _top
        End Get

        Set(ByVal Value As Integer)
            _top = Value
        End Set
    End Property

    Public Property dialogLeft() As Integer
        Get
            Return _left
        End Get

        Set(ByVal Value As Integer)
            _left = Value
        End Set
    End Property

    ''' <summary>
    ''' Ends the usage tracking that Load started, keyed by the same form Name; the check skips it
    ''' when no global tracker exists.
    ''' </summary>
    Private Sub frmChangeAE_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not (objBQInstrumentGlobal Is Nothing) Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Both panels are moved to (1,1), so they share one spot and only the one for the calling form
    ''' is made visible. Each group box caption uses the first custom label for that code type.
    ''' </summary>
    Private Sub frmChangeAE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _callingForm = "Expense" Then
            pnlChange.Left = 1
            pnlChange.Top = 1
            pnlChange.Visible = True
            Me.Panel1.Visible = False
            Me.GroupBox1.Text = "Change " & gs_ExpenseCode_CusLabels(0) & "(s):"
        ElseIf _callingForm = "Activity" Then
            Me.Panel1.Left = 1
            Me.Panel1.Top = 1
            Me.pnlChange.Visible = False
            Me.Panel1.Visible = True

            Me.GroupBox2.Text = "Change " & gs_ActivityCode_CusLabels(0) & "(s):"
        End If
        ' Applies the position the caller supplied before the dropdowns are filled and usage
        ' tracking starts.
        Me.Left = Me.dialogLeft
        Me.Top = Me.dialogTop
        fp_FillAccountCombos()
        If Not (objBQInstrumentGlobal Is Nothing) Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub
    ''' <summary>
    ''' Runs one query that returns accounts ordered by account type name, then account name. Both
    ''' dropdowns on the visible panel are bound to that same DataTable, showing ActName and
    ''' returning ID as the value. Any failure is swallowed, which leaves the dropdowns empty while
    ''' the dialog stays usable. Apply then skips the account columns, because no row can be
    ''' selected.
    ''' </summary>
    Private Sub fp_FillAccountCombos()

        Dim strSQLDropDown As String = ""
        Dim dt As DataTable
        strSQLDropDown = "SELECT AccountList.AccountID as ID, AccountList.AccountName AS ActName, AccountTypeList.AccountTypeName AS ActType "
        strSQLDropDown = strSQLDropDown & "FROM AccountTypeList INNER JOIN AccountList ON AccountTypeList.AccountTypeID = AccountList.AccountTypeID "
        strSQLDropDown = strSQLDropDown & "ORDER BY AccountTypeList.AccountTypeName, AccountList.AccountName;"
        Try
            dt = gf_GetDataTable(strSQLDropDown, cnGlobal)
            ' Unlike Load and Apply, this comparison ignores case and surrounding spaces.
            Select Case _callingForm.ToUpper.Trim
                Case "ACTIVITY"
                    cmbChangeACTIncAccID.DataSource = dt
                    cmbChangeACTIncAccID.DisplayMember = "ActName"
                    cmbChangeACTIncAccID.ValueMember = "ID"
                    cmbChangeACTExpAccID.DataSource = dt
                    cmbChangeACTExpAccID.DisplayMember = "ActName"
                    cmbChangeACTExpAccID.ValueMember = "ID"
                Case "EXPENSE"
                    cmbChangeIncAccID.DataSource = dt
                    cmbChangeIncAccID.DisplayMember = "ActName"
                    cmbChangeIncAccID.ValueMember = "ID"
                    cmbChangeExpAccID.DataSource = dt
                    cmbChangeExpAccID.DisplayMember = "ActName"
                    cmbChangeExpAccID.ValueMember = "ID"
            End Select
        Catch ex As Exception
            Exit Sub
        Finally
            ' Clears only the local reference; the dropdowns keep the bound table.
            dt = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Typing a value ticks the matching include box, and clearing the box to blank unticks it. The
    ''' user can still untick it by hand to leave a typed value out of Apply. Each text-to-checkbox
    ''' handler below follows the same rule for its own pair.
    ''' </summary>
    Private Sub txtCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCost.TextChanged
        If txtCost.Text.Trim <> "" Then
            chkCost.CheckState = CheckState.Checked
        Else
            chkCost.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub txtMU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMU.TextChanged
        If txtMU.Text.Trim <> "" Then
            chkMU.CheckState = CheckState.Checked
        Else
            chkMU.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Expense tax 3 field; it feeds chkTx3, which Apply checks before writing tax3_Rate.
    ''' </summary>
    Private Sub txtTax3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTax3.TextChanged
        If txtTax3.Text.Trim <> "" Then
            chkTx3.CheckState = CheckState.Checked
        Else
            chkTx3.CheckState = CheckState.Unchecked
        End If


    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        If txtDescription.Text.Trim <> "" Then
            chkDescription.CheckState = CheckState.Checked
        Else
            chkDescription.CheckState = CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' chkBillable3 holds the value and chkBillable2 is the include flag Apply tests. Clearing the
    ''' value also clears the include flag, so writing a 0 (non-billable) requires ticking
    ''' chkBillable2 again afterwards.
    ''' </summary>
    Private Sub chkBillable3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBillable3.CheckedChanged
        If chkBillable3.CheckState = CheckState.Checked Then
            chkBillable2.CheckState = CheckState.Checked
        Else
            chkBillable2.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Same value/include pairing for Reimbursable: chkRemb is the value and chkReimb gates the
    ''' write.
    ''' </summary>
    Private Sub chkRemb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemb.CheckedChanged
        If chkRemb.CheckState = CheckState.Checked Then
            Me.chkReimb.CheckState = CheckState.Checked
        Else
            Me.chkReimb.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub txtTax1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTax1.TextChanged
        If txtTax1.Text.Trim <> "" Then
            chkTx1.CheckState = CheckState.Checked
        Else
            chkTx1.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub txtTax2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTax2.TextChanged
        If txtTax2.Text.Trim <> "" Then
            chktx2.CheckState = CheckState.Checked
        Else
            chktx2.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Activity description field; it feeds ChkAcDescription.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        If txtDesc.Text.Trim <> "" Then
            ChkAcDescription.CheckState = CheckState.Checked
        Else
            ChkAcDescription.CheckState = CheckState.Unchecked
        End If


    End Sub
    ''' <summary>
    ''' Activity panel rate fields; each one ticks its own include box for Apply's Activity branch.
    ''' </summary>
    Private Sub txtBillRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBillRate.TextChanged
        If txtBillRate.Text.Trim <> "" Then
            chkBillrate2.CheckState = CheckState.Checked
        Else
            chkBillrate2.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub txtCostRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCostRate.TextChanged
        If txtCostRate.Text.Trim <> "" Then
            chkCostRate2.CheckState = CheckState.Checked
        Else
            chkCostRate2.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub txtMinHrs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinHrs.TextChanged
        If txtMinHrs.Text.Trim <> "" Then
            chkMinHrs2.CheckState = CheckState.Checked
        Else
            chkMinHrs2.CheckState = CheckState.Unchecked
        End If
    End Sub
    ''' <summary>
    ''' Activity tax fields, separate from the Expense panel's txtTax1–3, each feeding its own
    ''' cHkTax1/chkTax2/ChkTax3 box.
    ''' </summary>
    Private Sub txTAx1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txTAx1.TextChanged
        If txTAx1.Text.Trim <> "" Then
            cHkTax1.CheckState = CheckState.Checked
        Else
            cHkTax1.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub Txtax2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txtax2.TextChanged
        If Txtax2.Text.Trim <> "" Then
            chkTax2.CheckState = CheckState.Checked
        Else
            chkTax2.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub txTax3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txTax3.TextChanged
        If txTax3.Text.Trim <> "" Then
            ChkTax3.CheckState = CheckState.Checked
        Else
            ChkTax3.CheckState = CheckState.Unchecked
        End If
    End Sub
    ''' <summary>
    ''' Value/include pairing for ActivityBillable: chkBill1 is the value and chkBill gates the
    ''' write, with the same re-tick rule as chkBillable3.
    ''' </summary>
    Private Sub chkBill1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBill1.CheckedChanged
        If chkBill1.CheckState = CheckState.Checked Then
            chkBill.CheckState = CheckState.Checked
        Else
            chkBill.CheckState = CheckState.Unchecked
        End If
    End Sub
    ''' <summary>
    ''' Selects the rows matching _selectedID from the table for the calling form. For each row it
    ''' opens an edit, copies every ticked field, logs one "Modify" entry and ends the edit. It then
    ''' sends the table's ModifiedCurrent rows through the adapter and closes the dialog. Every
    ''' matching row gets identical values.
    ''' </summary>
    Private Sub cmdApply_Click()
        Dim datarowCollection() As DataRow
        Dim i As Integer

        Try
            If _callingForm = "Expense" Then
                datarowCollection = _dataSource.Tables("Expense").Select(_selectedID)
            ElseIf _callingForm = "Activity" Then
                datarowCollection = _dataSource.Tables("Activity").Select(_selectedID)
            End If
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        End Try
        ' One pass per matching row; the form values are read again on every pass, but they do not
        ' change between rows.
        For i = 0 To datarowCollection.Length - 1
            If _callingForm = "Expense" Then
                If datarowCollection.Length > 0 Then
                    ' If focus is still in one of these boxes, its Leave normalisation may not
                    ' have run yet, so it is called here directly. Passing Nothing is fine because
                    ' these handlers read their own text box rather than sender.
                    If (Me.ActiveControl.Name = "txtCost") Then txtCost_Leave(Nothing, Nothing)
                    If (Me.ActiveControl.Name = "txtMU") Then txtMU_Leave(Nothing, Nothing)
                    If (Me.ActiveControl.Name = "txtTax1") Then txtTax1_Leave(Nothing, Nothing)
                    If (Me.ActiveControl.Name = "txtTax2") Then txtTax2_Leave(Nothing, Nothing)
                    If (Me.ActiveControl.Name = "txtTax3") Then txtTax3_Leave(Nothing, Nothing)

                    datarowCollection(i).BeginEdit()
                    ' Description is written only when ticked and non-blank, so this dialog cannot
                    ' set a description to empty.
                    If chkDescription.CheckState = CheckState.Checked And (txtDescription.Text.Trim <> "") Then

                        datarowCollection(i)("ExpDescription") = txtDescription.Text
                    End If
                    ' Yes/no columns are stored as -1 for true and 0 for false; a row's value is
                    ' touched only when the include box is ticked.
                    If chkBillable2.CheckState = CheckState.Checked Then

                        If chkBillable3.Checked = True Then
                            datarowCollection(i)("ExpBillable") = -1
                        Else
                            datarowCollection(i)("ExpBillable") = 0
                        End If
                    End If

                    If chkMU.CheckState = CheckState.Checked And (txtMU.Text.Trim <> "") Then

                        ' The text is assigned as typed, and the conversion is left to the
                        ' DataColumn's type.
                        datarowCollection(i)("ExpMarkup") = txtMU.Text
                    End If
                    If chkCost.CheckState = CheckState.Checked And (txtCost.Text.Trim <> "") Then

                        ' txtCost usually holds currency-formatted text after its Leave handler;
                        ' CDbl accepts the current culture's currency symbol and group separators.
                        datarowCollection(i)("ExpCost") = CDbl(txtCost.Text)
                    End If
                    If chkReimb.CheckState = CheckState.Checked Then

                        If chkRemb.Checked = True Then
                            datarowCollection(i)("Reimbursable") = -1
                        Else
                            datarowCollection(i)("Reimbursable") = 0
                        End If
                    End If
                    If chkTx1.CheckState = CheckState.Checked And (txtTax1.Text.Trim <> "") Then

                        datarowCollection(i)("tax1_Rate") = txtTax1.Text
                    End If
                    If chktx2.CheckState = CheckState.Checked And (txtTax2.Text.Trim <> "") Then

                        datarowCollection(i)("tax2_Rate") = txtTax2.Text
                    End If
                    If chkTx3.CheckState = CheckState.Checked And (txtTax3.Text.Trim <> "") Then

                        datarowCollection(i)("tax3_Rate") = txtTax3.Text
                    End If
                    If chkInactive.CheckState = CheckState.Checked Then

                        If ChkInactive1.Checked = True Then
                            datarowCollection(i)("IsInActive") = -1
                        Else
                            datarowCollection(i)("IsInActive") = 0
                        End If
                    End If

                    ' The account ID comes from the dropdown's active row and is stored as trimmed
                    ' text; nothing is written unless a row is selected and the include box is
                    ' ticked.
                    If Not (cmbChangeIncAccID.SelectedRow Is Nothing) And chkIncAccID.CheckState = CheckState.Checked Then

                        datarowCollection(i)("IncomeAccountID") = cmbChangeIncAccID.ActiveRow.Cells("ID").Value.ToString.Trim
                    End If
                    If Not (cmbChangeExpAccID.SelectedRow Is Nothing) And chkExpAccID.CheckState = CheckState.Checked Then

                        datarowCollection(i)("ExpenseAccountID") = cmbChangeExpAccID.ActiveRow.Cells("ID").Value.ToString.Trim
                    End If

                    'Capture the event log time for each individual row.

                    Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Expense" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & datarowCollection(i).Item("ExpID"))

                End If
                datarowCollection(i).EndEdit()
            ElseIf _callingForm = "Activity" Then
                ' Non-blank, non-numeric Activity entries become "0" before any range check or
                ' write. Blank entries are left alone, so their columns are not written.
                If txTAx1.Text.ToString.Trim <> "" Then
                    If Not IsNumeric(Trim(txTAx1.Text)) Then
                        txTAx1.Text = "0"
                    End If
                End If

                If Txtax2.Text.ToString.Trim <> "" Then
                    If Not IsNumeric(Trim(Txtax2.Text)) Then
                        Txtax2.Text = "0"
                    End If
                End If
                If txTax3.Text.ToString.Trim <> "" Then
                    If Not IsNumeric(Trim(txTax3.Text)) Then
                        txTax3.Text = "0"
                    End If
                End If
                If txtBillRate.Text.ToString.Trim <> "" Then
                    If Not IsNumeric(Trim(txtBillRate.Text)) Then
                        txtBillRate.Text = "0"
                    End If
                End If
                If txtCostRate.Text.ToString.Trim <> "" Then
                    If Not IsNumeric(Trim(txtCostRate.Text)) Then
                        txtCostRate.Text = "0"
                    End If
                End If
                If txtMinHrs.Text.ToString.Trim <> "" Then
                    If Not IsNumeric(Trim(txtMinHrs.Text)) Then
                        txtMinHrs.Text = "0"
                    End If
                End If

                ' Rates above 999,999,999,999 are refused. A message is shown, the box is reset to
                ' zero currency, and the method exits without saving or closing. The text is the
                ' same for every row and this check comes before BeginEdit, so it trips on the
                ' first row if at all, and no row has been edited yet.
                If txtCostRate.Text.Trim <> "" AndAlso CDbl(txtCostRate.Text.Trim) > 999999999999 Then
                    MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCostRate.Text = Format(0, "Currency")
                    Exit Sub
                End If

                If txtBillRate.Text.Trim <> "" AndAlso CDbl(txtBillRate.Text.Trim) > 999999999999 Then
                    MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtBillRate.Text = Format(0, "Currency")
                    Exit Sub
                End If

                datarowCollection(i).BeginEdit()
                If ChkAcDescription.CheckState = CheckState.Checked And (txtDesc.Text.Trim <> "") Then

                    datarowCollection(i)("ActivityDescription") = txtDesc.Text
                End If
                If chkBillrate2.CheckState = CheckState.Checked And (txtBillRate.Text.Trim <> "") Then

                    ' CDec keeps rates as Decimal; currency-formatted text such as that produced
                    ' by gp_ValidationOfCurrencyValue is accepted.
                    datarowCollection(i)("AC_BillRate") = CDec(txtBillRate.Text)
                End If
                If chkCostRate2.CheckState = CheckState.Checked And (txtCostRate.Text.Trim <> "") Then

                    datarowCollection(i)("AC_CostRate") = CDec(txtCostRate.Text)
                End If
                If chkBill.CheckState = CheckState.Checked Then

                    ' CInt(True) is -1 and CInt(False) is 0, which keeps the same -1/0 convention
                    ' as the Expense branch.
                    datarowCollection(i)("ActivityBillable") = CInt(chkBill1.Checked)
                End If
                If chkMinHrs2.CheckState = CheckState.Checked And (txtMinHrs.Text.Trim <> "") Then

                    datarowCollection(i)("AC_MinHours") = txtMinHrs.Text
                End If
                If cHkTax1.CheckState = CheckState.Checked And (txTAx1.Text.Trim <> "") Then

                    ' Strips every "$" from the text using a binary (case-sensitive) compare
                    ' starting at the first character. This covers pasted text, since KeyPress
                    ' only blocks "$" when it is typed.
                    datarowCollection(i)("Tax1_Rate") = Replace(txTAx1.Text, "$", "", 1, , CompareMethod.Binary)
                End If
                If chkTax2.CheckState = CheckState.Checked And (Txtax2.Text.Trim <> "") Then

                    datarowCollection(i)("Tax2_Rate") = Replace(Txtax2.Text, "$", "", 1, , CompareMethod.Binary)
                End If
                If ChkTax3.CheckState = CheckState.Checked And (txTax3.Text.Trim <> "") Then

                    datarowCollection(i)("Tax3_Rate") = Replace(txTax3.Text, "$", "", 1, , CompareMethod.Binary)
                End If
                If chkInactive2.CheckState = CheckState.Checked Then

                    datarowCollection(i)("IsInActive") = CInt(chkInactive3.Checked)
                End If

                If Not (cmbChangeACTIncAccID.SelectedRow Is Nothing) And chkIncAccIDActivity.CheckState = CheckState.Checked Then

                    datarowCollection(i)("IncomeAccountID") = cmbChangeACTIncAccID.ActiveRow.Cells("ID").Value.ToString.Trim
                End If
                If Not (cmbChangeACTExpAccID.SelectedRow Is Nothing) And chkExpAccIDActivity.CheckState = CheckState.Checked Then

                    datarowCollection(i)("ExpenseAccountID") = cmbChangeACTExpAccID.ActiveRow.Cells("ID").Value.ToString.Trim
                End If

                'Capture the event log time for each individual row.

                Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Activity" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & datarowCollection(i).Item("ActivityCode") & ":" & datarowCollection(i).Item("ActivitySub"))
            End If
            datarowCollection(i).EndEdit()
        Next


        ' HasChanges looks at the whole DataSet, but Update receives only the rows of the chosen
        ' table that are currently Modified. That includes any rows the caller changed before
        ' opening this dialog. Exceptions from Update are not caught here.
        If _dataSource.HasChanges(DataRowState.Modified) Then
            If _callingForm = "Expense" Then
                _dataAdapter.Update(_dataSource.Tables("Expense").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
            ElseIf _callingForm = "Activity" Then
                _dataAdapter.Update(_dataSource.Tables("Activity").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
            End If
        End If
        datarowCollection = Nothing
        ' The dialog closes even when no row matched and nothing was saved.
        Me.Close()

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub ChkInactive1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkInactive1.CheckedChanged
        If ChkInactive1.CheckState = CheckState.Checked Then
            chkInactive.CheckState = CheckState.Checked
        Else
            chkInactive.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub chkInactive3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive3.CheckedChanged
        If chkInactive3.CheckState = CheckState.Checked Then
            chkInactive2.CheckState = CheckState.Checked
        Else
            chkInactive2.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Picks the help topic from the calling form; any other callingForm leaves iKey at 0. Errors
    ''' go to gp_ErrHandler along with a fixed location label.
    ''' </summary>
    Private Sub cmdHelp_Click()
        On Error GoTo ErrHandler
        Dim iKey As Short

        If _callingForm = "Activity" Then
            iKey = 287
        ElseIf _callingForm = "Expense" Then
            iKey = 288
        End If

        gp_ShowHelp(iKey, Me)
        Exit Sub
ErrHandler:
        gp_ErrHandler(Err.Number, Err.Description, "frmActivity_cmdhelp_Click()")
    End Sub

    ''' <summary>
    ''' Rate boxes are checked through the shared currency validator, which is given the text box
    ''' itself as sender.
    ''' </summary>
    Private Sub txtCostRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostRate.Leave
        gp_ValidationOfCurrencyValue(sender)
    End Sub

    Private Sub txtBillRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillRate.Leave
        gp_ValidationOfCurrencyValue(sender)

    End Sub

    ''' <summary>
    ''' IsNumeric is false for blank text, so simply tabbing out of an empty box sets it to "0".
    ''' That change fires TextChanged and ticks the include box, so Apply would then write 0. For
    ''' example, entering and leaving an empty txtMinHrs sets AC_MinHours to "0" on every selected
    ''' row. The same chain applies to each tax and markup Leave handler below.
    ''' </summary>
    Private Sub txtMinHrs_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinHrs.Leave

        If Not IsNumeric(Trim(txtMinHrs.Text)) Then
            txtMinHrs.Text = "0"
        End If
    End Sub

    Private Sub txtTax1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax1.Leave

        If Not IsNumeric(Trim(txtTax1.Text)) Then
            txtTax1.Text = "0"
        End If
    End Sub

    Private Sub txtTax2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax2.Leave

        If Not IsNumeric(Trim(txtTax2.Text)) Then
            txtTax2.Text = "0"
        End If
    End Sub

    Private Sub txtTax3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax3.Leave

        If Not IsNumeric(Trim(txtTax3.Text)) Then
            txtTax3.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Numeric input is reformatted as currency in the current culture, and blank or invalid input
    ''' becomes zero currency. Either way the text ends up non-blank, so chkCost gets ticked.
    ''' </summary>
    Private Sub txtCost_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCost.Leave
        If Not IsNumeric(Trim(txtCost.Text)) Then
            txtCost.Text = Format(0, "Currency")
        Else
            txtCost.Text = Format(txtCost.Text, "Currency")
        End If

    End Sub

    Private Sub txtMU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMU.Leave

        If Not IsNumeric(Trim(txtMU.Text)) Then
            txtMU.Text = "0"
        End If
    End Sub

    Private Sub txTAx1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txTAx1.Leave

        If Not IsNumeric(Trim(txTAx1.Text)) Then
            txTAx1.Text = "0"
        End If
    End Sub

    Private Sub Txtax2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txtax2.Leave
        If Not IsNumeric(Trim(Txtax2.Text)) Then
            Txtax2.Text = "0"
        End If
    End Sub

    Private Sub txTax3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txTax3.Leave

        If Not IsNumeric(Trim(txTax3.Text)) Then
            txTax3.Text = "0"
        End If
    End Sub


    ''' <summary>
    ''' Toolbar keys map to Help, Apply and Cancel; Cancel closes without touching the DataSet.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kApply"
                cmdApply_Click()
            Case "kCancel"
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Blocks typing "$" in the Activity tax boxes; every other key passes through, and Leave/Apply
    ''' handle non-numeric text.
    ''' </summary>
    Private Sub txTAx1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txTAx1.KeyPress
        If (CStr(e.KeyChar) = "$") Then
            e.Handled = True
        End If
    End Sub
    Private Sub Txtax2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txtax2.KeyPress
        If (CStr(e.KeyChar) = "$") Then
            e.Handled = True
        End If
    End Sub
    Private Sub txTax3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txTax3.KeyPress
        If (CStr(e.KeyChar) = "$") Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the income dropdowns on both panels. ID stays bound as the value column but is
    ''' hidden, and Name and Type are shown at a fixed width.
    ''' </summary>
    Private Sub cmbChangeIncAccID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbChangeIncAccID.InitializeLayout, cmbChangeACTIncAccID.InitializeLayout
        gp_SetGridlayout(e, False)
        e.Layout.Bands(0).Columns("ID").Hidden = True
        e.Layout.Bands(0).Columns("ID").Header.Caption = "ID"
        e.Layout.Bands(0).Columns("ID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        e.Layout.Bands(0).Columns("ActName").Header.Caption = "Name"
        e.Layout.Bands(0).Columns("ActName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        e.Layout.Bands(0).Columns("ActName").Width = 150
        e.Layout.Bands(0).Columns("ActType").Header.Caption = "Type"
        e.Layout.Bands(0).Columns("ActType").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        e.Layout.Bands(0).Columns("ActType").Width = 150
        e.Layout.Bands(0).ColHeadersVisible = True

        'Show highlight on dropdown row selection
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Same layout for the expense-account dropdowns on both panels.
    ''' </summary>
    Private Sub cmbChangeExpAccID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbChangeExpAccID.InitializeLayout, cmbChangeACTExpAccID.InitializeLayout
        gp_SetGridlayout(e, False)
        e.Layout.Bands(0).Columns("ID").Hidden = True
        e.Layout.Bands(0).Columns("ID").Header.Caption = "ID"
        e.Layout.Bands(0).Columns("ID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        e.Layout.Bands(0).Columns("ActName").Header.Caption = "Name"
        e.Layout.Bands(0).Columns("ActName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        e.Layout.Bands(0).Columns("ActName").Width = 150
        e.Layout.Bands(0).Columns("ActType").Header.Caption = "Type"
        e.Layout.Bands(0).Columns("ActType").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        e.Layout.Bands(0).Columns("ActType").Width = 150
        e.Layout.Bands(0).ColHeadersVisible = True

        'Show highlight on dropdown row selection
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Handles all four dropdowns through a late-bound sender. If typing leaves no active row, the
    ''' text is cleared, so the box shows nothing; Apply likewise writes an account only when a row
    ''' is selected.
    ''' </summary>
    Private Sub cmbChangeACTIncAccID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChangeACTIncAccID.Leave, cmbChangeACTExpAccID.Leave, cmbChangeIncAccID.Leave, cmbChangeExpAccID.Leave
        If sender.activeRow Is Nothing Then
            sender.text = String.Empty
        End If
    End Sub
End Class
