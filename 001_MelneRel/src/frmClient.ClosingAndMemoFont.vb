' Handles closing the client form, some grid and button events, and the memo box's font and spell
' toolbar. On close, the handler commits the focused box, cancels any unfinished new record, and
' checks the critical fields. It then writes the client row back through OleDbDataAdapter1 if the
' dataset holds changes. The memo handlers share the form fields fntStyle, ls_fontName and
' li_fontsize. fp_getGlobalSettingforMemo seeds them from the registry, fpChangeFont updates them,
' and gp_SpellCheckToolClick receives them, while toolbar actions set bMemoChanged.
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

#Region "Variables Declaration"

#End Region

    ' Mono validates every box when a form closes, and each bound box then writes its text to the client row, changed
    ' or not, so a close always found changes: as on Windows, a close takes the focused box only.
    Public Overrides Function ValidateChildren() As Boolean
        ' Returning True in every case means this validation never blocks a close, so field checks
        ' are left to ff_CheckCriticalFields in the closing handler.
        gp_WriteFocused(Me)
        Return True
    End Function

    Private Sub frmClient_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' 'Event Name: frmClient_Closing
        ' 'Event Type: Close
        ' 'Event Description: This event procedure is used to close the form if a few conditions are true
        On Error GoTo frmClient_Closing_Error

        ' Running the memo's Leave handler here deals with its pending text before the dataset is
        ' checked for changes further down.
        If txtCliMemo.Focused Then
            txtCliMemo_Leave(Nothing, Nothing)
        End If

        ' A value of -1 marks an unsaved new record, and cancelling it first keeps a half-entered
        ' client out of the save below.
        If fi_AddNew = -1 Then  'cancel if last action was addnew
            cmdCancel_Click()
            fi_AddNew = 0
        End If

        If gridClient.Rows.Count > 0 Then
            ' This check runs only when the grid lists at least one row, and a result of 0 keeps
            ' the form open.
            If ff_CheckCriticalFields() = 0 Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Errors are ignored here because ActiveControl may be Nothing or have no bindings, and
        ' the close should still continue.
        On Error Resume Next

        If Me.ActiveControl.DataBindings.Count > 0 Then
            ' EndCurrentEdit pushes the focused box's value into its row so that HasChanges below
            ' can see it.
            Me.ActiveControl.DataBindings.Item(0).BindingManagerBase.EndCurrentEdit()
        End If
        On Error GoTo frmClient_Closing_Error

        Dim iAns As Integer
        ' The two row states are combined as flags, so either an added or a modified row counts,
        ' while deletions alone never reach the prompt.
        If dsClient.HasChanges(DataRowState.Added Or DataRowState.Modified) Then
            ' Only the second table decides whether a save happens; if it has no changes the form
            ' closes without saving, even when other tables changed.
            If dsClient.Tables.Item(1).GetChanges() Is Nothing Then
                Exit Sub
            End If

            ' When gi_ClientSec(1) is 0 the prompt is skipped and iAns stays vbYes, so the changes
            ' are saved without asking.
            iAns = vbYes
            If gi_ClientSec(1) <> 0 Then
                iAns = MessageBox.Show("Do you want to save the changes ?", "BillQuick", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            End If
            If iAns = vbYes Then
                ' A project is added automatically only when ChkNewProjValues passes, and the box
                ' is then cleared so a later save does not add it again.
                If chkAutoAdd.Checked = True Then
                    If ChkNewProjValues() = True Then
                        Call fp_AutoAddNewProject()
                        chkAutoAdd.CheckState = 0
                    End If
                End If

                Dim m_foundRows() As DataRow
                ' Quotes in the ID are doubled so the Select filter stays valid, for example
                ' O'Neil becomes 'O''Neil'. If no row matches, m_foundRows(0) raises an error and
                ' control goes to the error handler.
                m_foundRows = dsClient.Tables("Clients").Select("ClientID='" & txtCliID.Text.Trim.Replace("'", "''") & "'")
                m_foundRows(0).BeginEdit()

                ' LastUpdated is stored as UTC, converted from local time.
                m_foundRows(0).Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                ' Each check box is stored as -1 when checked and 0 when not, following VB's
                ' integer values for True and False.
                If CBool(chkJoint_Invoice.Checked) = True Then
                    m_foundRows(0).Item("Joint_Invoice") = -1
                Else
                    m_foundRows(0).Item("Joint_Invoice") = 0
                End If

                If CBool(chkEmail_Invoice.Checked) = True Then
                    m_foundRows(0).Item("Email_Invoice") = -1
                Else
                    m_foundRows(0).Item("Email_Invoice") = 0
                End If

                If CBool(chkTaxExempt.Checked) Then
                    m_foundRows(0).Item("NoTax") = -1
                Else
                    m_foundRows(0).Item("NoTax") = 0
                End If

                m_foundRows(0).EndEdit()
                ' Update sends every pending change in the Clients table through the adapter, not
                ' just this row.
                OleDbDataAdapter1.Update(dsClient.Tables("Clients"))
                ' The log entry joins the user, "Client", "Modify" and the client ID, with "~",
                ' Chr(246) and "~" between each field.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Client~" & Chr(246) & "~Modify~" & Chr(246) & "~" & txtCliID.Text.Trim)
                m_foundRows = Nothing

            ElseIf iAns = vbCancel Then
                ' Cancel keeps the form open with the edits still in place.
                e.Cancel = True
            End If
        End If
        Exit Sub
frmClient_Closing_Error:
        ' Any error raised under On Error GoTo lands here and is reported, and the close is not
        ' cancelled.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_Closing")

    End Sub

    Private Sub grdTransactionHistory_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdTransactionHistory.InitializeRow
        ' 'Event Name: grdTransactionHistory_InitializeRow
        ' 'Event Type: InitializeRow
        ' 'Event Description: For writing "-" in Invoice# column when Invoice # is 0

        If e.Row.Cells("Invoice").Text = "0" Then
            ' A row with invoice 0 is shown as a retainer, with "-" in place of the number.
            e.Row.Cells("Invoice").Value = "-"
            e.Row.Cells("TranType").Value = "Retainer"
        End If

        ' The client-level retainer placeholder ID is swapped for a readable label, and only the
        ' grid cell changes.
        If e.Row.Cells("ProjectID").Value = "{CLIENT RETAINER}" Then
            e.Row.Cells("ProjectID").Value = "Retainer (C)"
        End If

    End Sub

    Private Sub gridClient_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridClient.DoubleClickRow
        fp_OpenProject()
    End Sub

    Private Sub fp_OpenProject()

        Try
            ' A row must have a parent row to open a project, so double-clicking a top-level row
            ' does nothing.
            If ((gridClient.ActiveRow Is Nothing = False) AndAlso (gridClient.ActiveRow.ParentRow Is Nothing = False)) Then

                ' The grid is disabled while the project form opens. The inner Try catches
                ' failures, so the grid is re-enabled afterwards.
                gridClient.Enabled = False
                Try
                    Dim frmProjectObj As frmProject = frmProject.DefInstance
                    If frmProjectObj Is Nothing = False Then
                        frmProjectObj.MdiParent = frmMain.DefInstance
                        frmProjectObj.Show()
                        ' The row's first cell, trimmed, goes into the project form's search box,
                        ' and the search then runs so that form shows the matching project.
                        CType(CType(frmProjectObj.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = gridClient.ActiveRow.Cells(0).Text.Trim
                        frmProjectObj.txtIDSearch_Validating()
                        frmProjectObj.BringToFront()
                    End If   'Main form
                Catch ex As Exception
                    gp_ExceptionHandler(ex)
                End Try

                gridClient.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves the zip, phone and fax boxes, and an empty box puts the caret at the
    ''' start so typing fills the mask from its first position.
    ''' </summary>
    Private Sub mskCliZip_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mskCliZip.GotFocus, mskCliPhone.GotFocus, mskCliFax.GotFocus
        If sender.Text.Trim = String.Empty Then
            sender.SelectionStart = 0
        End If

    End Sub
    Private Sub cmdChangeCltID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeCltID.Click
        ' 'Event Name: cmdChangeCltID_Click
        ' 'Event Type: Click
        ' 'Event Description: A button press event procedure which is used to redirect the flow to form frmChange
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        If gi_ClientSec(1) = 0 Then ' modify Clients
            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information, "Security Message")
            Exit Sub
        End If

        ' Only the client option can be enabled, following the modify right, and every other ID
        ' type is disabled. Appending "" turns a Nothing ID into an empty string.
        frmChange.DefInstance.optClient.Enabled = gi_ClientSec(1)
        frmChange.DefInstance.optClient.Checked = True

        frmChange.DefInstance.optVendor.Enabled = False
        frmChange.DefInstance.optEmp.Enabled = False
        frmChange.DefInstance.optProj.Enabled = False
        frmChange.DefInstance.optActivity.Enabled = False
        frmChange.DefInstance.optExpense.Enabled = False
        frmChange.DefInstance.optSFS.Enabled = False
        frmChange.DefInstance.optEFS.Enabled = False
        frmChange.DefInstance.optBudgetID.Enabled = False
        frmChange.DefInstance.optEstimateID.Enabled = False
        frmChange.DefInstance.cmbOldID.Text = txtCliID.Text & ""
        frmChange.DefInstance.BringToFront()
        frmChange.DefInstance.cmbOldID.Focus()
        ' ShowDialog blocks until frmChange is closed.
        frmChange.DefInstance.ShowDialog()

    End Sub

    Private Sub TBSpell_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged
        'Event Name: TBSpell_ToolValueChanged
        'Event Type:ToolValueChanged
        'Event Description:Change Font for entire body,If user changes fon/fontsize,call fpchangefont()

        Select Case e.Tool.Key
            ' Font name and size changes are applied to the current selection and mark the memo as
            ' changed.
            Case "kFontSize", "kFontList"
                fpChangeFont()
                bMemoChanged = True
            Case Else
        End Select

    End Sub

    Private Sub fpChangeFont()
        Try
            ' The style is rebuilt from the selection's flags, and += works because each FontStyle
            ' is a separate bit, so bold plus italic gives Bold Or Italic.
            fntStyle = FontStyle.Regular
            If txtCliMemo.SelectionFont.Bold = True Then
                fntStyle += FontStyle.Bold
            End If
            If txtCliMemo.SelectionFont.Italic = True Then
                fntStyle += FontStyle.Italic
            End If
            If txtCliMemo.SelectionFont.Underline = True Then
                fntStyle += FontStyle.Underline
            End If
            If txtCliMemo.SelectionFont.Strikeout = True Then
                fntStyle += FontStyle.Strikeout 'FontStyle.Strikeout
            End If

            ' A disabled tool leaves the earlier value in place, which at first is the registry
            ' value set by fp_getGlobalSettingforMemo.
            If TBSpell.Toolbars(0).Tools("kFontSize").SharedProps.Enabled = True Then
                li_fontsize = CInt(CType(TBSpell.Toolbars(0).Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value)
            End If
            ' A size of 0, such as from an empty combo value, falls back to 10.
            If li_fontsize = 0 Then
                li_fontsize = 10
            End If
            If TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = True Then
                ls_fontName = CType(CType(TBSpell.Toolbars(0).Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text
            End If

            txtCliMemo.SelectionFont = New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' bMemoChanged is set before the key is checked, so any tool click marks the memo changed,
    ''' including a spell check on an empty memo.
    ''' </summary>
    Private Sub TBSpell_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick
        'Event Name: TBSpell_ToolClick
        'Event Type:ToolClick
        'Event Description:Do we have to carry on this procedure if its just kbold/kitalic/kunderline Tools

        bMemoChanged = True
        Dim CDic As C1.Win.C1Spell.C1Spell

        Select Case e.Tool.Key
            Case "kSpell"   'Spell Check
                CDic = New C1.Win.C1Spell.C1Spell
                CDic.CustomDictFilesCount = 1
                ' The custom dictionary is read from CustDict.txt in the application folder.
                CDic.CustomDictFiles(0) = AppPath & "\CustDict.txt"

                If txtCliMemo.Text = "" Then
                    Exit Sub   'If text is empty then dont do spell check
                End If

                CDic.CheckControl(txtCliMemo)

                Me.TopMost = True
                If CDic.BadWordCount > 0 Then
                    MessageBox.Show("Done spell checking. " & CDic.BadWordCount & " typing errors.")
                Else
                    MessageBox.Show("Done spell checking. No spelling errors.")
                End If

            Case Else
                ' Other tools, such as formatting buttons, go to the shared handler along with the
                ' current font fields.
                gp_SpellCheckToolClick(sender, e, txtCliMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
        End Select
    End Sub

    Private Sub txtMessageOnInvoice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessageOnInvoice.GotFocus

        ' CheckTyping turns on checking as the user types, and IntegerTag 1 lets the shared
        ' C1Spell1 handlers know the invoice message box is active.
        Me.C1Spell1.CheckTyping(Me.txtMessageOnInvoice)
        'Settining tag as 1-Invoice Message
        Me.C1Spell1.IntegerTag = 1
    End Sub

    Private Sub txtCliMemo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliMemo.Validated
        'Event Name: txtCliMemo_Validated
        'Event Type: Validated
        'Event Description: To make spell and font bar invisible once the focus moved to another contrl
        Try
            ' Errors are swallowed in case the toolbar is not available.
            TBSpell.Toolbars(0).Visible = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads three registry settings: the font, defaulting to Arial; the size, defaulting to 10;
    ''' and the allow-change flag. A flag of 1 disables the font tools, any other number enables
    ''' them, and an empty value leaves them as they are.
    ''' </summary>
    Private Sub fp_getGlobalSettingforMemo()
        '******************************************************************
        'Puropse: To get memo font and font size from registry database
        '******************************************************************

        CType(CType(TBSpell.Toolbars(0).Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "10"

        Dim ls_GlobalSettingID As String = ""
        Dim ls_Value As String = "MEMO_FONT"
        Dim ls_AppValue As String
        'To get memo font from registry and assign to variable
        ls_AppValue = GetRegistrySettings.gf_GetSettings(ls_GlobalSettingID, ls_Value)
        If Trim(ls_AppValue) = "" Then
            ls_AppValue = "Arial"
        End If

        CType(CType(TBSpell.Toolbars(0).Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value = ls_AppValue
        gs_MemoFont = ls_AppValue
        ls_fontName = gs_MemoFont 'Initially assigning value to ls-FontName

        ls_GlobalSettingID = ""
        ls_Value = "MEMO_FONT_SIZE"
        'To get memo font_size from registry and assign to variable
        ls_AppValue = GetRegistrySettings.gf_GetSettings(ls_GlobalSettingID, ls_Value)
        If Trim(ls_AppValue) = "" Then
            ls_AppValue = "10"
        End If

        CType(TBSpell.Toolbars(0).Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value = ls_AppValue
        gs_MemoFontSize = ls_AppValue
        ' CInt raises an error for a stored size that is not numeric, and with no handler here the
        ' error goes to the caller.
        li_fontsize = CInt(gs_MemoFontSize) 'Initialy assigning value to Li_FontSize

        ' This sets the font of the whole memo box rather than the selection, giving the regular
        ' base style that fpChangeFont later adjusts.
        txtCliMemo.Font = New System.Drawing.Font(ls_fontName, li_fontsize, FontStyle.Regular)

        ls_GlobalSettingID = ""
        ls_Value = "ALLOW_CHANGE_MEMO_FONT"
        ls_AppValue = GetRegistrySettings.gf_GetSettings(ls_GlobalSettingID, ls_Value)

        'Check if user has access to change/format memo, then make edit like tool
        If Trim(ls_AppValue) <> "" Then
            If CInt(ls_AppValue) = 1 Then
                TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = False
                TBSpell.Toolbars(0).Tools("kFontSize").SharedProps.Enabled = False
            Else
                TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = True
                TBSpell.Toolbars(0).Tools("kFontSize").SharedProps.Enabled = True
            End If
        End If
    End Sub

End Class
