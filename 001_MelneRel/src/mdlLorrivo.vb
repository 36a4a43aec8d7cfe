Option Strict Off
Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' Screen helpers shared by the grids, drop-downs and the main window's status bar, and the check
''' for messages waiting on a user action.
''' </summary>
Module mdlLorrivo

    ''' <summary>
    ''' Applies a screen's display preferences to a drop-down (UltraCombo or UltraDropDown) and the
    ''' column widths, positions and row height saved for it, as gp_GetPreferences does for grids.
    ''' </summary>
    Public Sub gp_GetPreferencesDropDowns2(ByVal FormName As String, ByVal pDropDown As Object, ByVal ColCount As Integer, Optional ByVal pb_Compact As Boolean = False, Optional ByVal pb_PrefsOnly As Boolean = False)
        GetRegistrySettings.gp_GetPreferences(FormName, pDropDown, ColCount, pb_Compact, pb_PrefsOnly)
    End Sub

    ''' <summary>
    ''' Lets the user pick the grid's visible columns, except those in ColumnList (comma-separated
    ''' column keys), which stay out of the column chooser. A key the grid lacks is passed over.
    ''' </summary>
    Public Sub gp_SetColumnChooser(ByVal pGrid As Object, ByVal ColumnList As String)
        pGrid.DisplayLayout.ColumnChooserEnabled = Infragistics.Win.DefaultableBoolean.True
        For Each ls_Key As String In (ColumnList & "").Split(","c)
            If ls_Key.Trim <> "" AndAlso pGrid.DisplayLayout.Bands(0).Columns.Exists(ls_Key.Trim) Then
                pGrid.DisplayLayout.Bands(0).Columns(ls_Key.Trim).ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sizes the column chooser before it opens (BeforeColumnChooserDisplayed) and centres it over
    ''' the screen named FormName when that screen is open.
    ''' </summary>
    Public Sub gp_CustomizeColChooserDialog(ByVal e As Object, ByVal DialogWidth As Integer, ByVal FormName As String)
        Dim lo_Owner As Form = Nothing

        e.Dialog.Text = "Column Chooser"
        e.Dialog.Width = DialogWidth
        If FormName <> "" Then lo_Owner = Application.OpenForms(FormName)
        If lo_Owner Is Nothing Then
            e.Dialog.StartPosition = FormStartPosition.CenterScreen
        Else
            e.Dialog.StartPosition = FormStartPosition.Manual
            e.Dialog.Location = New Point(lo_Owner.Left + (lo_Owner.Width - e.Dialog.Width) \ 2, lo_Owner.Top + (lo_Owner.Height - e.Dialog.Height) \ 2)
        End If
    End Sub

    ''' <summary>
    ''' Shows the outcome of a save in the main window's message panel (the status bar's first
    ''' panel): in green when pb_Success, plainly otherwise. An empty message clears it.
    ''' </summary>
    Public Sub gp_ShowConfirmMessage(ByVal Message As String, ByVal pb_Success As Boolean)
        Try
            With frmMain.DefInstance.sbFrmMain.Items(0)
                .Text = Message
                If pb_Success Then
                    .ForeColor = Color.DarkGreen
                Else
                    .ForeColor = SystemColors.ControlText
                End If
            End With
        Catch ex As Exception
            'The main window is not up yet (start, login): there is nowhere to show it.
        End Try
    End Sub

    ''' <summary>
    ''' Clears the main window's message panel.
    ''' </summary>
    Public Sub gp_ResetStatusbar()
        gp_ShowConfirmMessage("", False)
    End Sub

    ''' <summary>
    ''' Opens the message screen on the messages waiting for UserID that ask for ActionType (e.g.
    ''' "read before billing"), when there is at least one unread.
    ''' </summary>
    Public Sub gp_CheckForMessages(ByVal UserID As String, ByVal ActionType As frmMessage.myMessageActionType)
        Dim cmdMsg As OleDbCommand
        Dim li_Count As Integer
        Dim lo_Form As frmMessage

        Try
            gp_cnGlobal(True)
            cmdMsg = New OleDbCommand("SELECT COUNT(MessageID) FROM MessageTable WHERE MessageTo = ? AND MessageAction = ? AND (MessageReaded = 0 OR MessageReaded IS NULL);", cnGlobal)
            cmdMsg.Parameters.AddWithValue("@MessageTo", UserID & "")
            cmdMsg.Parameters.AddWithValue("@MessageAction", CInt(ActionType))
            li_Count = CInt(cmdMsg.ExecuteScalar())
            cmdMsg.Dispose()
            If li_Count = 0 Then Exit Sub

            lo_Form = frmMessage.DefInstance
            ' Nothing when the user may not read messages; the screen has said so already.
            If lo_Form Is Nothing Then Exit Sub
            lo_Form.EmployeeID = UserID
            lo_Form.MessageAction = ActionType
            If gb_NonMdi = False Then
                lo_Form.MdiParent = frmMain.DefInstance
            Else
                lo_Form.ShowInTaskbar = True
            End If
            lo_Form.Show()
            lo_Form.BringToFront()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

End Module
