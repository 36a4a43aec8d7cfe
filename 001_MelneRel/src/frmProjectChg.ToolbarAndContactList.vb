' Code-behind for a bulk-change form that lets the user pick several projects (grid selection) or
' a project group, then tick checkboxes for the fields to change. Toolbar clicks are routed
' through TB_ToolClick to handlers that select or clear every field checkbox, close the form, or
' call the help and apply handlers. Editing the memo or contact field ticks its checkbox
' automatically, so typing a value marks that field for change. The contact drop-down is filled
' from the chosen client, and the input checks for status and contract amount warn the user and
' put focus back.
Option Explicit On

Partial Public Class frmProjectChg
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

#Region "Toolbar"

    ''' <summary>
    ''' Unticks every checkbox directly inside the six field group boxes. It only runs once a target
    ''' exists: with optProjects checked at least one grid row must be selected, otherwise cmbPG
    ''' must hold a group name.
    ''' </summary>
    Private Sub cmdClearAll_Click()
        If Me.optProjects.Checked = True Then
            If Me.grdProjDrpDown.Selected.Rows.Count = 0 Then
                MessageBox.Show("Please Select " & gs_Project_CusLabels(0) & "(s) to be changed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf Me.cmbPG.Text.Trim = "" Then
            MessageBox.Show("Please Select " & gs_Project_CusLabels(0) & " Group to be changed", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Dim ctl As Control
            ' Only direct children of each group box are visited, so a checkbox nested inside
            ' another container would not be reached.
            For Each ctl In Me.GroupBox1.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Next
            For Each ctl In Me.GroupBox2.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Next
            For Each ctl In Me.GroupBox3.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Next
            For Each ctl In Me.GroupBox5.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Next
            For Each ctl In Me.GroupBox6.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Next
            For Each ctl In Me.GroupBox7.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Next

        Catch myex As Exception
            gp_ExceptionHandler(myex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of cmdClearAll_Click, with the same target guard, but it ticks every field checkbox
    ''' in the same six group boxes.
    ''' </summary>
    Private Sub cmdSelAll_Click()
        If Me.optProjects.Checked = True Then
            If Me.grdProjDrpDown.Selected.Rows.Count = 0 Then
                MessageBox.Show("Please Select " & gs_Project_CusLabels(0) & "(s) to be changed", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf Me.cmbPG.Text.Trim = "" Then
            MessageBox.Show("Please Select " & gs_Project_CusLabels(0) & " Group to be changed", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            Dim ctl As Control
            For Each ctl In Me.GroupBox1.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked
                End If
            Next
            For Each ctl In Me.GroupBox2.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked
                End If
            Next
            For Each ctl In Me.GroupBox3.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked
                End If
            Next
            For Each ctl In Me.GroupBox5.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked
                End If
            Next
            For Each ctl In Me.GroupBox6.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked
                End If
            Next
            For Each ctl In Me.GroupBox7.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    CType(ctl, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked
                End If
            Next
        Catch myex As Exception
            gp_ExceptionHandler(myex, False, True)
        End Try
    End Sub

    Private Sub cmdClose_Click()
        Try
            Me.Close()
        Catch myEx As Exception
            gp_ExceptionHandler(myEx, False, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Delegates to Validate_txtContAmt. The result is not copied to e.Cancel, so focus is held by
    ''' the refocus call inside that function, not by cancelling the event.
    ''' </summary>
    Private Sub txtContAmt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContAmt.Validating
        Validate_txtContAmt()
    End Sub

    ''' <summary>
    ''' Remembers the status shown when the combo gains focus, so the value can later be compared
    ''' with the one chosen.
    ''' </summary>
    Private Sub cmbProjStatus_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjStatus.Enter
        f_strStatus = Me.cmbProjStatus.Text.Trim
    End Sub

    ''' <summary>
    ''' Accepts an empty value or one of eight fixed status words. The comparison is exact and
    ''' case-sensitive after trimming, so "active" is rejected. An invalid entry is selected and
    ''' refocused instead of cancelling validation. "Main" is accepted but shows a warning first.
    ''' </summary>
    Private Sub cmbProjStatus_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProjStatus.Validating
        If Me.cmbProjStatus.Text.Trim <> "" And Me.cmbProjStatus.Text.Trim <> "Active" And _
        Me.cmbProjStatus.Text.Trim <> "Archived" And Me.cmbProjStatus.Text.Trim <> "Completed" And _
        Me.cmbProjStatus.Text.Trim <> "Hold" And Me.cmbProjStatus.Text.Trim <> "Inactive" And _
        Me.cmbProjStatus.Text.Trim <> "Main" And Me.cmbProjStatus.Text.Trim <> "Canceled" Then
            Dim strMessage As String
            strMessage = "Project Status is not Valid. Please select a valid Project Status."
            MessageBox.Show(strMessage, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.cmbProjStatus.Textbox.SelectAll()
            Me.cmbProjStatus.Focus()
        ElseIf Me.cmbProjStatus.Text.Trim = "Main" Then
            Dim strMessage As String
            strMessage = "If you assign the status 'Main' to a " & gs_Project_CusLabels(0) & ", you will" & ControlChars.CrLf
            strMessage = strMessage & "not be able to record time and expenses against this " & gs_Project_CusLabels(0) & " ID." & ControlChars.CrLf
            strMessage = strMessage & "See help file for more information for phased " & gs_Project_CusLabels(0) & "s."
            MessageBox.Show(strMessage, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Routes toolbar buttons by tool key. A key not listed here is ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kApply"
                cmdApply_Click()
            Case "kSelectAll"
                cmdSelAll_Click()
            Case "kClearAll"
                cmdClearAll_Click()
            Case "kClose"
                cmdClose_Click()
        End Select
    End Sub

    ''' <summary>
    ''' For the search tool it only tests for Enter (13) or Tab (9); nothing runs for either key.
    ''' </summary>
    Private Sub TB_ToolKeyPress(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyPressEventArgs) Handles TB.ToolKeyPress
        If e.Tool.Key = "kSearch" Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Or e.KeyChar = Microsoft.VisualBasic.ChrW(9) Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the box is empty or holds a non-negative amount, which is then reformatted
    ''' as currency. It returns False for a negative, unparsable or overflowing value, after warning
    ''' the user and putting focus back in the box.
    ''' </summary>
    Private Function Validate_txtContAmt() As Boolean
        Dim bolCancel As Boolean
        If Me.txtContAmt.Text.Trim = "" Then Return (True)
        bolCancel = False
        Try
            ' NumberStyles.Currency accepts the current culture's currency symbol, group
            ' separators and parentheses. For example, "$1,250.5" parses to 1250.5, "(5)" parses
            ' to -5 and is rejected, and 0 is accepted because only values below zero fail.
            Dim decTemp As Decimal = Decimal.Parse(Me.txtContAmt.Text.Trim, System.Globalization.NumberStyles.Currency)
            If decTemp < 0 Then
                MessageBox.Show("You need to specify a contract amount greater than zero.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ' The trimmed text, not decTemp, is passed to FormatCurrency, rounded to
                ' DecimalPlaces digits.
                Me.txtContAmt.Text = FormatCurrency(Me.txtContAmt.Text.Trim, DecimalPlaces)
                bolCancel = True
            End If
        Catch eOverflow As OverflowException
            MessageBox.Show("Value is too large.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show("Value is not Valid.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        If bolCancel = False Then Me.txtContAmt.SelectAll() : Me.txtContAmt.Focus()
        Return (bolCancel)
    End Function

    ''' <summary>
    ''' Returns False only when the status moves into or out of "Archived". For example, "Active" to
    ''' "Archived" gives False, "Archived" to "Archived" gives True through the first branch, and
    ''' "Active" to "Hold" keeps the initial True.
    ''' </summary>
    Private Function Validate_cmbProjStatus(ByVal strStatus As String) As Boolean
        Dim bolCancel As Boolean
        bolCancel = True
        If Me.cmbProjStatus.Text = strStatus Then
            bolCancel = True
        ElseIf Me.cmbProjStatus.Text = "Archived" Then
            bolCancel = False
        ElseIf strStatus = "Archived" Then
            bolCancel = False
        End If
        Return (bolCancel)
    End Function

   
    Private Sub txtMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown
        ' Hands each memo keystroke to the shared auto-complete helper.
        g_objAutoComp.cf_traceKey(txtMemo, e)
    End Sub

    ''' <summary>
    ''' Keeps chkMemo in step with the memo, so any text marks the memo for change and an empty memo
    ''' unmarks it.
    ''' </summary>
    Private Sub txtMemo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged
        If Me.txtMemo.Text = "" Then
            Me.chkMemo.CheckState = CheckState.Unchecked
        Else : Me.chkMemo.CheckState = CheckState.Checked
        End If

    End Sub

    ''' <summary>
    ''' Persists the first toolbar's docked position under this form's Name when the form closes.
    ''' </summary>
    Private Sub frmProjectChg_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
    End Sub

  
    ''' <summary>
    ''' Shapes the contact drop-down. Four columns get captions and left alignment, and every other
    ''' column is hidden, which includes ClientID from the query in subRefreshContactList. A rename
    ''' in that query must be matched here, because the Columns lookups use those exact keys.
    ''' </summary>
    Private Sub cmbCliConID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCliConID.InitializeLayout
        Dim i As Integer
        With e.Layout
            ' ScrollToLastItem stops scrolling once the last row is visible, so the list does not
            ' scroll into blank space below it.
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)
                ' Set the captions
                '------------------
                .Columns("CliConID").Header.Caption = "Contact ID"
                .Columns("CliConID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("CliConFName").Header.Caption = "First Name"
                .Columns("CliConFName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConFName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("CliConLName").Header.Caption = "Last Name"
                .Columns("CliConLName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConLName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("CliConTitle").Header.Caption = "Title"
                .Columns("CliConTitle").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConTitle").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                For i = 0 To .Columns.Count - 1
                    If Not (.Columns(i).Key = "CliConID" Or .Columns(i).Key = "CliConFName" Or .Columns(i).Key = "CliConLName" Or .Columns(i).Key = "CliConTitle") Then .Columns(i).Hidden = True
                Next i

            End With

        End With
    End Sub
    ''' <summary>
    ''' Gives the ten combos the same colour scheme and saved drop-down preferences stored under
    ''' "frmProject". The project grid gets the same treatment but with the first two colour flags
    ''' set to True. Each call passes the band's current column count as a Short.
    ''' </summary>
    Private Sub subSetColorPreferences()
        ' Declared with upper bound 9, so it holds ten slots, indexes 0 to 9, matching the loop
        ' below.
        Dim cmb(9) As Infragistics.Win.UltraWinGrid.UltraCombo
        cmb(0) = cmbContType
        cmb(1) = cmbProjStatus
        cmb(2) = cmbFeeSchd
        cmb(3) = cmbExpFeeSchd
        cmb(4) = cmbBudget
        cmb(5) = cmbClientID
        cmb(6) = cmbRecrFreq
        cmb(7) = cmbPG
        cmb(8) = cmbCliConID
        cmb(9) = cmbEmpID

        Dim shtCounter As Short
        For shtCounter = 0 To 9
            Call gp_SetColorScheme(cmb(shtCounter), False, False, True, True, 10, 0)
            gp_GetPreferencesDropDowns2("frmProject", cmb(shtCounter), CShort(cmb(shtCounter).DisplayLayout.Bands(0).Columns.Count), False, False)
        Next shtCounter

        Call gp_SetColorScheme(grdProjDrpDown, True, True, True, True, 10, 0)
        gp_GetPreferencesDropDowns2("frmProject", grdProjDrpDown, CShort(grdProjDrpDown.DisplayLayout.Bands(0).Columns.Count), False, False)

    End Sub

  
    ''' <summary>
    ''' Reloads contacts only after the client list closes with a non-blank client ID. A blank ID
    ''' leaves the previous contact list in place.
    ''' </summary>
    Private Sub cmbClientID_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClientID.AfterCloseUp
        If Me.cmbClientID.Text.Trim <> "" Then
            Call subRefreshContactList()
        End If
    End Sub
    ''' <summary>
    ''' Loads the chosen client's contacts, ordered by contact ID, and binds them to cmbCliConID
    ''' with the ID as the displayed text.
    ''' </summary>
    Private Sub subRefreshContactList()
        Dim strsql As String
        strsql = "SELECT ClientID, CliConID, CliConLName, CliConFName, CliConTitle FROM ClientContact "
        strsql = strsql & "WHERE ClientID = ? ORDER BY CliConID;"

        Dim dt As New DataTable
        Dim da As OleDb.OleDbDataAdapter
        da = New OleDb.OleDbDataAdapter(strsql, cnGlobal)
        ' OleDb binds parameters by position, so this single value fills the one "?" placeholder,
        ' and the parameter name itself does not matter.
        da.SelectCommand.Parameters.AddWithValue("?", Me.cmbClientID.Text.Trim)
        da.Fill(dt)

        With Me.cmbCliConID
            ' Binding a new table replaces the previous client's contact rows.
            .DataSource = dt
            .DisplayMember = "CliConID"
        End With

    End Sub

    ''' <summary>
    ''' Ticks chkContact whenever a contact ID is present and unticks it when the text is blank.
    ''' </summary>
    Private Sub cmbCliConID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCliConID.TextChanged
        If Me.cmbCliConID.Text.Trim = "" Then
            Me.chkContact.CheckState = CheckState.Unchecked
        Else : Me.chkContact.CheckState = CheckState.Checked
        End If
       
    End Sub

    ''' <summary>
    ''' Shows the edit context menu at the click point, in txtMemo's own coordinates, on right-click
    ''' only.
    ''' </summary>
    Private Sub txtMemo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseDown
        If e.Button = MouseButtons.Right Then
            Me.cmnuEdit.Show(Me.txtMemo, New Point(e.X, e.Y))
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all six edit menu items. It dispatches on the item's caption, including
    ''' the ampersand accelerator, so changing a caption's text or accelerator position would
    ''' silently stop that action.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click, mnuRedo.Click, mnuCut.Click, mnuCopy.Click, mnuPaste.Click, mnuSelectAll.Click
        Select Case CType(sender, MenuItem).Text
            Case "&Undo"
                Me.txtMemo.Undo()
            Case "&Redo"
                Me.txtMemo.Redo()
            Case "Cu&t"
                Me.txtMemo.Cut()
            Case "&Copy"
                Me.txtMemo.Copy()
            Case "&Paste"
                Me.txtMemo.Paste()
            Case "Select &All"
                Me.txtMemo.SelectAll()
        End Select
    End Sub
   
End Class
