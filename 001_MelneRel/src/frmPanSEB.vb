''' <summary>
''' The "new ..." panel of the budget, estimate and fee schedule screens (gs_Formload says which):
''' asks for the new ID and description and, optionally, the existing one it is based on, then
''' has the calling screen create it.
''' </summary>
Partial Public Class frmPanSEB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One shared instance, created again once it has been disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmPanSEB
    Private Shared m_InitializingDefInstance As Boolean

    ' Kind of the new record and its table and ID column.
    Private fs_Kind As String = ""
    ''' <summary>
    ''' ff_CheckCriticalFields uses this table and column to reject an ID that already exists.
    ''' </summary>
    Private fs_Table As String = ""
    Private fs_IDColumn As String = ""

    Public Shared Property DefInstance() As frmPanSEB
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPanSEB()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPanSEB)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Each showing starts empty, for the kind that gs_Formload names.</summary>
    Private Sub frmPanSEB_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged fires both on showing and on hiding; only showing resets the panel.
        If Me.Visible Then fp_Prepare()
    End Sub

    Private Sub fp_Prepare()
        Dim lsSQL As String = ""
        Dim lbBudget As Boolean
        ' Uppercased, so the case of gs_Formload does not matter. An empty or unknown value falls
        ' through to the service fee schedule.
        fs_Kind = (gs_Formload & "").Trim.ToUpper
        Select Case fs_Kind
            Case "BUDGET", "ESTIMATE", "ESTIMATETOBUDGET"
                lbBudget = True
                fs_Table = "Budget"
                fs_IDColumn = "BudgetID"
                ' Budget and estimate IDs take up to 21 characters; fee schedule IDs take up to
                ' 10.
                txtNewID.MaxLength = 21
                If fs_Kind = "BUDGET" Then
                    Me.Text = "New " & gs_Budget_Cuslabels(0)
                    chkConvert.Text = "Create as " & gs_Estimate_Cuslabels(0)
                    ' Budgets are rows with IsEstimate 0 or NULL; estimates are rows with any
                    ' nonzero IsEstimate.
                    lsSQL = "SELECT BudgetID FROM Budget WHERE (IsEstimate = 0 OR IsEstimate IS NULL) ORDER BY BudgetID"
                Else
                    Me.Text = "New " & gs_Estimate_Cuslabels(0)
                    chkConvert.Text = "Create as " & gs_Budget_Cuslabels(0)
                    lsSQL = "SELECT BudgetID FROM Budget WHERE IsEstimate <> 0 ORDER BY BudgetID"
                End If
            Case "EFS"
                Me.Text = "New Expense Fee Schedule"
                fs_Table = "FeeScheduleExp"
                fs_IDColumn = "FSExpID"
                txtNewID.MaxLength = 10
                lsSQL = "SELECT FSExpID FROM FeeScheduleExp ORDER BY FSExpID"
            Case Else
                Me.Text = "New Service Fee Schedule"
                fs_Table = "FeeSchedule"
                fs_IDColumn = "FSID"
                txtNewID.MaxLength = 10
                lsSQL = "SELECT FSID FROM FeeSchedule ORDER BY FSID"
        End Select
        ' Converting applies to budgets and estimates; markups only when a budget becomes an estimate.
        chkConvert.Visible = lbBudget
        txtSMU.Visible = (fs_Kind = "BUDGET")
        txtEMU.Visible = txtSMU.Visible
        lblSMU.Visible = txtSMU.Visible
        lblEMU.Visible = txtSMU.Visible
        txtNewID.Text = ""
        txtNewDesc.Text = ""
        txtSMU.Text = ""
        txtEMU.Text = ""
        chkConvert.Checked = False
        cmbGenBasedOn.Items.Clear()
        ' The blank first entry means "start blank". The index reset by Clear moves to it below,
        ' which raises SelectedIndexChanged and disables chkConvert.
        cmbGenBasedOn.Items.Add("")
        Try
            gp_cnGlobal(True)
            For Each lRow As DataRow In gf_GetDataTable(lsSQL, cnGlobal).Rows
                cmbGenBasedOn.Items.Add(lRow(0) & "")
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        cmbGenBasedOn.SelectedIndex = 0
        ' Converting: the new budget is made from the estimate on screen.
        If fs_Kind = "ESTIMATETOBUDGET" Then
            Me.Text = "Convert to " & gs_Budget_Cuslabels(0)
            ' The base is the estimate now shown on the estimate screen, and converting is preset.
            cmbGenBasedOn.Text = frmEstimate.DefInstance.cmbBudgetID.Text.Trim
            chkConvert.Checked = True
        End If
        txtNewID.Focus()
    End Sub

    Private Sub cmbGenBasedOn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGenBasedOn.SelectedIndexChanged
        ' With no base chosen there is nothing to convert, so the option is cleared and the markup
        ' boxes are disabled.
        chkConvert.Enabled = (cmbGenBasedOn.Text <> "")
        If Not chkConvert.Enabled Then chkConvert.Checked = False
        txtSMU.Enabled = chkConvert.Checked
        txtEMU.Enabled = chkConvert.Checked
    End Sub

    Private Sub chkConvert_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConvert.CheckedChanged
        txtSMU.Enabled = chkConvert.Checked
        txtEMU.Enabled = chkConvert.Checked
    End Sub

    ''' <summary>The ID is required and must be new; markups must be numbers.</summary>
    Private Function ff_CheckCriticalFields() As Boolean
        ' The trimmed ID is written back to the box, so the trimmed value is checked and passed
        ' on.
        txtNewID.Text = txtNewID.Text.Trim
        If txtNewID.Text = "" Then
            MessageBox.Show("ID is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtNewID.Focus()
            Return False
        ElseIf txtNewID.Text = "_Add New ..." Then
            MessageBox.Show("'Add New ...' is a reserved word for " & gs_BQAPPName, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNewID.Text = ""
            txtNewID.Focus()
            Return False
        ElseIf mdlScreenTools.gf_IDExists(fs_Table, fs_IDColumn, txtNewID.Text) Then
            MessageBox.Show("The ID " & txtNewID.Text & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtNewID.Focus()
            Return False
        ElseIf (txtSMU.Text.Trim <> "" AndAlso Not IsNumeric(txtSMU.Text)) Or (txtEMU.Text.Trim <> "" AndAlso Not IsNumeric(txtEMU.Text)) Then
            MessageBox.Show("The markup must be a number.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    ''' <summary>Has the calling screen create the new record, blank or copied from the one chosen.</summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Not ff_CheckCriticalFields() Then Exit Sub
        Dim lsBase As String = cmbGenBasedOn.Text
        ' The calling screen gets "BLANK", or the name of the ID column to copy from together with
        ' the chosen base.
        Dim lsType As String = "BLANK"
        Try
            Select Case fs_Kind
                Case "BUDGET"
                    If lsBase <> "" Then lsType = "BudgetID"
                    ' The owner form is used when it is a budget screen; otherwise the shared
                    ' budget screen is used. The other kinds follow the same pattern.
                    Call If(TypeOf Me.Owner Is frmBudg, CType(Me.Owner, frmBudg), frmBudg.DefInstance).fp_NewBudget(lsType, lsBase, chkConvert.Checked)
                Case "ESTIMATE", "ESTIMATETOBUDGET"
                    If lsBase <> "" Then lsType = "BudgetID"
                    Call If(TypeOf Me.Owner Is frmEstimate, CType(Me.Owner, frmEstimate), frmEstimate.DefInstance).fp_NewEstimate(lsType, lsBase, chkConvert.Checked)
                Case "EFS"
                    If lsBase <> "" Then lsType = "FSEXPID"
                    Call If(TypeOf Me.Owner Is frmFeeSchedExp, CType(Me.Owner, frmFeeSchedExp), frmFeeSchedExp.DefInstance).fp_NewFS(lsType, lsBase)
                Case Else
                    If lsBase <> "" Then lsType = "FSID"
                    Call If(TypeOf Me.Owner Is frmFeeShed, CType(Me.Owner, frmFeeShed), frmFeeShed.DefInstance).fp_NewFS(lsType, lsBase)
            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        ' Runs even if the call above failed, because the Catch only reports the error before the
        ' panel closes with OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

End Class
