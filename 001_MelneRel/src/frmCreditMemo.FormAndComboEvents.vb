Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmCreditMemo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The shared credit memo screen, made again once closed. As for the terms screen, it is
    ''' Nothing when security refused it (fbAllowRead).
    ''' </summary>
    Public Shared Property DefInstance() As frmCreditMemo
        Get
            ' A new form is built when none exists or the last one was disposed;
            ' m_InitializingDefInstance is True only while its constructor runs.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCreditMemo()
                m_InitializingDefInstance = False
            End If
            ' Read permission is checked after construction, so without it the caller gets Nothing
            ' even though a form was just created.
            If Not fbAllowRead Then m_vb6FormDefInstance = Nothing
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCreditMemo)
            ' Assigning Nothing makes the next Get build a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Deletes the chosen credit memo: its Payment row and the rows applying it to invoices.</summary>
    Private Sub fp_DeletePayment()
        ' With no memo selected nothing is deleted and nothing is logged.
        If cmbCreditMemo.SelectedRow Is Nothing Then Exit Sub
        ' The GUID goes in as a typed OleDb parameter, so no provider-specific literal is needed,
        ' unlike the applied-to query.
        Dim lo_PayID As Guid = CType(cmbCreditMemo.SelectedRow.Cells("PayID").Value, Guid)
        gp_cnGlobal(True)
        ' The applied-to transaction rows are deleted first, then the payment itself; an exception
        ' stops the loop, leaves the later statement unrun and reaches the Catch in
        ' cmdDelete_Click.
        For Each ls_SQL As String In New String() {"DELETE FROM TransactionTable WHERE PayID = ?", "DELETE FROM Payment WHERE PayID = ?"}
            Dim lo_Cmd As New OleDbCommand(ls_SQL, cnGlobal)
            lo_Cmd.Parameters.AddWithValue("PayID", lo_PayID)
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.Dispose()
        Next
        ' The log entry holds user, screen, action and trimmed client text, each pair separated by
        ' a tilde, character 246 and a tilde.
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Credit Memo~" & Chr(246) & "~Delete~" & Chr(246) & "~" & cmbClientID.Text.Trim)
    End Sub

    Private Sub frmCreditMemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            gp_cnGlobal(True)
            ' The payment table is defined only while it has no columns, so its columns are added
            ' once.
            If fdt_PaymentTable.Columns.Count = 0 Then fp_CreatePaymentTable()
            ' Settings load before cmdCancel because cmdCancel lists credit memos for the client
            ' text restored here.
            fp_GetRegistrySettings()
            fp_ApplyCustomLabels()
            fp_FillUnBoundCombos()
            ' cmdCancel sets the browse layout and toolbar, then fills the credit memo and client
            ' lists.
            cmdCancel()
            If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub frmCreditMemo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Bounds are saved only from the normal state; a maximized form saves only State "2",
        ' keeping older bounds that load ignores while State is 2, and a minimized form saves
        ' neither, so State keeps its last value.
        If Me.WindowState = FormWindowState.Normal Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If
        ' The Boolean saved here is read back on load, where a missing value defaults to "1".
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(TB.Tools("kAutoFit"), StateButtonTool).Checked)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "CMBCLIENTID", cmbClientID.Text)
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        ' Clearing the shared instance makes DefInstance build a new form next time.
        m_vb6FormDefInstance = Nothing
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : fp_newCreditPayment()
            Case "kSave" : fp_CreateNewCreditMemo()
            Case "kCancel" : cmdCancel()
            Case "kDelete" : cmdDelete_Click()
            Case "kPrint" : cmdPrint_Click()
            Case "kHelp" : cmdHelp_Click()
            Case "kClose" : Me.Close()
            Case "kAutoFit"
                Dim lb_Fit As Boolean = CType(e.Tool, StateButtonTool).Checked
                ' One toggle drives both grids; ResizeAllColumns fits columns to the grid width
                ' and None leaves widths as they are.
                For Each lo_Grid As UltraGrid In New UltraGrid() {gridP, grdAppliedTo}
                    lo_Grid.DisplayLayout.AutoFitStyle = If(lb_Fit, AutoFitStyle.ResizeAllColumns, AutoFitStyle.None)
                Next
            Case "kPayment"
                ' The payment screen opens as a child of the main window and comes to the front
                ' even when already open.
                With frmPayment.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                End With
        End Select
    End Sub

    Private Sub MenuItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click, MenuItem8.Click, MenuItem9.Click
        ' MenuItem4 and any other sender fall through to the general help.
        If sender Is MenuItem8 Then
            gp_ShowHelp(143, Me)
        ElseIf sender Is MenuItem9 Then
            gp_ShowHelp(284, Me)
        Else
            cmdHelp_Click()
        End If
    End Sub

    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        ' The help menu appears at the click point, in coordinates relative to the label.
        cmHelp.Show(llblHowDoI, New System.Drawing.Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' A client chosen lists his credit memos; in new mode it lists his projects and open invoices
    ''' instead.
    ''' </summary>
    Private Sub cmbClientID_RowSelected(ByVal sender As Object, ByVal e As RowSelectedEventArgs) Handles cmbClientID.RowSelected
        ' A cleared selection does nothing, so the lists keep their contents.
        If cmbClientID.SelectedRow Is Nothing Then Exit Sub
        If fbInNewMode Then
            fp_FloodCmbProject()
            fp_RetrievePaymentDetails()
        Else
            fp_FillCreditMemo()
        End If
    End Sub

    ''' <summary>A credit memo chosen shows its amount, date, reference and memo, and the invoices it paid.</summary>
    Private Sub cmbCreditMemo_RowSelected(ByVal sender As Object, ByVal e As RowSelectedEventArgs) Handles cmbCreditMemo.RowSelected
        If cmbCreditMemo.SelectedRow Is Nothing Then Exit Sub
        With cmbCreditMemo.SelectedRow
            mskAmount.Text = .Cells("PayAmt").Text
            ' A null date leaves the date picker showing its previous value.
            If Not IsDBNull(.Cells("PayDate").Value) Then cmbPayDate.Value = .Cells("PayDate").Value
            cmbRef.Text = .Cells("PayRef").Text
            cmbMemo.Text = .Cells("PayMemo").Text
        End With
        ' Option 1 queries the invoices this memo was applied to.
        fp_FillGridAppliedTo(1)
    End Sub

    Private Sub cmbProj_RowSelected(ByVal sender As Object, ByVal e As RowSelectedEventArgs) Handles cmbProj.RowSelected
        ' Outside new mode cmdCancel hides the project combo, so its selections are ignored.
        If fbInNewMode Then fp_RetrievePaymentDetails()
    End Sub

    Private Sub Combos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbClientID.KeyDown, cmbProj.KeyDown
        gp_ddkeyup(e, sender, True)
    End Sub

    Private Sub Combos_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles cmbClientID.InitializeLayout, cmbCreditMemo.InitializeLayout, cmbMemo.InitializeLayout, cmbProj.InitializeLayout, cmbRef.InitializeLayout
        With e.Layout.Bands(0)
            ' PayID stays in the data but hidden, since fp_DeletePayment and fp_FillGridAppliedTo
            ' read it from the selected row.
            For li_Col As Integer = 0 To .Columns.Count - 1
                If .Columns(li_Col).Key = "PayID" Then .Columns(li_Col).Hidden = True
            Next
        End With
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    Private Sub Grids_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridP.InitializeLayout, grdAppliedTo.InitializeLayout
        If sender Is gridP Then
            e.Layout.Bands(0).Columns("CurrencyMulti").Hidden = True
            ' AmtApplied and ApplyTo are left out of this list, so they stay editable; those are
            ' the cells auto-apply fills.
            For Each ls_Col As String In New String() {"ProjectID", "Inv #", "Date", "BillAmt", "NetBill", "Paid", "Bal"}
                e.Layout.Bands(0).Columns(ls_Col).CellActivation = Activation.NoEdit
            Next
        Else
            ' The applied-to grid is display-only.
            e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        End If
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)
    End Sub

    ''' <summary>In new mode any change to the entry is something to save.</summary>
    Private Sub Entry_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMemo.TextChanged, cmbRef.TextChanged, cmbPayDate.TextChanged, txtDesc.TextChanged
        ' Save is only ever enabled here; nothing in this handler disables it again.
        If fbInNewMode AndAlso fbAllowAddNew Then TB.Tools("kSave").SharedProps.Enabled = True
    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Handled keeps Enter from reaching the box; focus moves forward to the next tab stop,
            ' wrapping after the last.
            e.Handled = True
            Me.SelectNextControl(txtDesc, True, True, True, True)
        End If
    End Sub

    Private Sub mskAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskAmount.Leave
        ' Blank or non-numeric text is left exactly as typed.
        If mskAmount.Text.Trim = "" OrElse Not IsNumeric(mskAmount.Text) Then Exit Sub
        ' For example "1234.5" becomes "1234.50".
        mskAmount.Text = Format(CDbl(mskAmount.Text), "0.00")
        ' The handler is called directly because Checked has not changed, so the spread follows
        ' the new amount.
        If chkAutoApply.Checked Then chkAutoApply_CheckedChanged(chkAutoApply, EventArgs.Empty)
    End Sub

    ''' <summary>With Auto Apply checked the credit is spread over the open invoices shown, in order.</summary>
    Private Sub chkAutoApply_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoApply.CheckedChanged
        ' Unchecking exits early, so amounts already spread stay in the grid.
        If Not chkAutoApply.Checked OrElse Not IsNumeric(mskAmount.Text) Then Exit Sub
        Dim ldbl_Left As Double = CDbl(mskAmount.Text)
        ' Rows are filled in grid order until the credit runs out: 100 over balances 60, 30 and 50
        ' gives 60, 30 and 10, and any later row gets 0.
        For Each lo_Row As UltraGridRow In gridP.Rows
            Dim ldbl_Bal As Double = CDbl(lo_Row.Cells("Bal").Value)
            ' Max with 0 keeps a zero or negative balance from getting a negative amount that
            ' would raise the remainder.
            Dim ldbl_Apply As Double = Math.Max(0, Math.Min(ldbl_Left, ldbl_Bal))
            lo_Row.Cells("AmtApplied").Value = Format(ldbl_Apply, "0.00")
            ' ApplyTo is ticked only on rows that received part of the credit.
            lo_Row.Cells("ApplyTo").Value = ldbl_Apply > 0
            ldbl_Left -= ldbl_Apply
        Next
    End Sub

End Class
