' Handles the sync-settings form's user actions: connecting to the external accounting data file,
' choosing which item's send or get settings are shown, writing checkbox and option choices into
' the per-item arrays fs_SendValues and fs_GetValues, and clearing stored link IDs. Selecting a
' list entry stores fi_CurrentSendItem or fi_CurrentGetItem, fills that item's combos, loads its
' settings and assigns them to the controls. Later control events write back into the row indexed
' by that current item, so the index must be set before edits land. The Get and Send tabs are
' enabled only after cmdLoad_Click connects successfully. The toolbar's Reset Links and Save
' actions open BQConn if it is closed before doing any work.
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO
Imports BQMYOBIntegration90.MakeConnections
Imports System.Data.OleDb
Imports Microsoft.Win32

Namespace BQSyncSettings
Partial Public Class clsSyncSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each KeyUp handler passes every key except Tab to gp_ddkeyup, so Tab still moves focus
    ''' normally. On Error Resume Next discards any failure raised inside that helper.
    ''' </summary>
    Private Sub cmb2b_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmb2b.KeyUp
        On Error Resume Next

        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmb2b, True)
        End If
    End Sub

    Private Sub cmb3a_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmb3a.KeyUp
        On Error Resume Next

        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmb3a, True)
        End If
    End Sub

    Private Sub cmb3b_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmb3b.KeyUp
        On Error Resume Next

        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmb3b, True)
        End If
    End Sub

    Private Sub cmb4a_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmb4a.KeyUp
        On Error Resume Next

        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmb4a, True)
        End If

    End Sub

    Private Sub cmb4b_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmb4b.KeyUp
        On Error Resume Next

        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmb4b, True)
        End If
    End Sub

    Private Sub cmbG2a_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbG2a.KeyUp
        On Error Resume Next

        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmbG2a, True)
        End If
    End Sub

    Private Sub cmbG2b_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbG2b.KeyUp
        On Error Resume Next
        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmbG2b, True)
        End If
    End Sub

    ''' <summary>
    ''' When a "b" combo gets focus while empty, it is seeded with the text of its paired "a" combo.
    ''' A value already entered is never overwritten.
    ''' </summary>
    Private Sub cmb2b_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cmb2b.Enter
        On Error Resume Next

        If cmb2b.Text = "" Then
            cmb2b.Text = cmb2a.Text
        End If
    End Sub

    Private Sub cmb3b_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cmb3b.Enter
        On Error Resume Next

        If cmb3b.Text = "" Then
            cmb3b.Text = cmb3a.Text
        End If
    End Sub

    Private Sub cmbG2b_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cmbG2b.Enter
        On Error Resume Next
        If cmbG2b.Text = "" Then
            cmbG2b.Text = cmbG2a.Text
        End If
    End Sub

    ''' <summary>
    ''' The order matters: the index is stored first so later edits target the right row, the combos
    ''' are filled before the settings are read, and the values are pushed to the controls last.
    ''' chkZeroJointInv is hidden on every change, before the new item's values are assigned.
    ''' </summary>
    Private Sub lstSendItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSendItems.SelectedIndexChanged
        On Error Resume Next
        chkZeroJointInv.Visible = False
        fi_CurrentSendItem = lstSendItems.SelectedIndex
        Call fp_FillSendCombos(fi_CurrentSendItem)
        Call fp_GetSendSettings(fi_CurrentSendItem)
        Call fp_AssignSendValues()

    End Sub

    Private Sub lstGetItems_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGetItems.MouseLeave

    End Sub

    ''' <summary>
    ''' Follows the same sequence as the send list, but uses the get index and the get helpers.
    ''' </summary>
    Private Sub lstGetItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGetItems.SelectedIndexChanged
        On Error Resume Next
        fi_CurrentGetItem = lstGetItems.SelectedIndex
        fp_FillGetCombos(fi_CurrentGetItem)
        fp_GetGETSettings(fi_CurrentGetItem)
        Call fp_AssignGetValues()
    End Sub

    Private Sub chkDoNotSend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDoNotSend.CheckedChanged
        On Error Resume Next
        ' Column 10 of the current send row holds the checked state of chkDoNotSend.
        fs_SendValues(fi_CurrentSendItem, 10) = chkDoNotSend.Checked

    End Sub

    ''' <summary>
    ''' One handler serves all three option buttons, so it runs for both the button being cleared
    ''' and the one being set. The first checked button decides the code written to column 12: 1 for
    ''' never, 2 for always, 3 for most recent. If none is checked, nothing is written.
    ''' </summary>
    Private Sub optOverWrite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNever.CheckedChanged, optAlways.CheckedChanged, optMostRecent.CheckedChanged
        If optNever.Checked = True Then
            fs_SendValues(fi_CurrentSendItem, 12) = "1"
        ElseIf optAlways.Checked = True Then
            fs_SendValues(fi_CurrentSendItem, 12) = "2"
        ElseIf optMostRecent.Checked = True Then
            fs_SendValues(fi_CurrentSendItem, 12) = "3"
        End If

    End Sub

    Private Sub chkDoNotGet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDoNotGet.CheckedChanged
        On Error Resume Next
        fs_GetValues(fi_CurrentGetItem, 10) = chkDoNotGet.Checked
    End Sub

    ''' <summary>
    ''' The get side offers only codes 1 and 2 for column 12, and it writes nothing when neither
    ''' button is checked.
    ''' </summary>
    Private Sub optOverwriteGet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNeverGet.CheckedChanged, optAlwaysGet.CheckedChanged
        If optNeverGet.Checked = True Then
            fs_GetValues(fi_CurrentGetItem, 12) = "1"
        ElseIf optAlwaysGet.Checked = True Then
            fs_GetValues(fi_CurrentGetItem, 12) = "2"
        End If
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click

        Cursor.Current = Cursors.WaitCursor

        Try

            ' Both the data file path and the executable path must be non-empty before a
            ' connection is tried.
            If txtMYOBApp.Text = "" Or txtMYOBDB.Text = "" Then
                MessageBox.Show("MYOB data file and executable are required to connect." & _
                  "Please select them before you connect. ", "WELLEZA-MYOB Sync", _
                  MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim myobConn As New clsConnection
            Dim successConn As Boolean

            ' The connection parameters come straight from the form's text boxes and driver combo.
            ' A False result ends the handler, so the tabs stay disabled.
            successConn = myobConn.ConnectToMYOB(txtMYOBDB.Text, txtMYOBApp.Text, "READ", False, cmbODBCDriver.Text, txtUserID.Text, txtPassword.Text)
            If successConn = False Then Exit Sub

            ' The success message appears only when Loading is False.
            If Loading = False Then
                MessageBox.Show("Connection To MYOB Successful!", "WELLEZA-MYOB Sync", _
                 MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' The tabs are looked up by their keys, which must match the keys tested in
            ' UltraTabControl1_SelectedTabChanged.
            UltraTabControl1.Tabs("Get Settings").Enabled = True
            UltraTabControl1.Tabs("Send Settings").Enabled = True

            ' Index 0 preloads the first item on both tabs. This matches the default of
            ' SelectedIndex 0 that is applied when a tab is opened with nothing selected.
            Call fp_FillSendCombos(0)
            Call fp_GetSendSettings(0)
            Call fp_FillGetCombos(0)
            Call fp_GetGETSettings(0)
        Catch ex As Exception

            MessageBox.Show("Error in Loading Form.Close the form and re-load." & vbCrLf & _
            "Error: " & ex.Message, "WELLEZA--MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Finally resets the cursor on every exit, including the early Exit Sub returns inside
            ' Try.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdBrowseMYOB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseMYOB.Click

        Dim DirName As String = ""

        ' An empty result from displayDialog leaves the current path in the text box unchanged.
        DirName = displayDialog("MYOB", "")
        If DirName <> "" Then
            txtMYOBDB.Text = DirName
        End If


    End Sub

    Private Sub cmdBrowseMYOBApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseMYOBApp.Click
        Dim DirName As String = ""

        DirName = displayDialog("MYOBApp", "")
        If DirName <> "" Then txtMYOBApp.Text = DirName
    End Sub


    ''' <summary>
    ''' Closes the shared BQMYOBMain.myODBCConn and clears the reference, but only when the
    ''' connection exists and State is not 0 (Closed). Any exception is swallowed, so a cleanup
    ''' failure never stops the form from closing.
    ''' </summary>
    Private Sub clsSyncSettings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Try
            If BQMYOBMain.myODBCConn Is Nothing Then Exit Sub

            If BQMYOBMain.myODBCConn.State = 0 Then
                Exit Sub
            Else
                BQMYOBMain.myODBCConn.Close()
                BQMYOBMain.myODBCConn = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The six account combos get fixed widths of 140 and 220 for the first two columns of band 0,
    ''' so each needs at least two columns bound. cmbG2a and cmbG2b get only the color scheme.
    ''' </summary>
    Private Sub comboGeneral_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmb2a.InitializeLayout, cmb2b.InitializeLayout, cmb3a.InitializeLayout, cmb3b.InitializeLayout, cmb4b.InitializeLayout, cmb4a.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 140
            .Columns(1).Width = 220
        End With
        Call gp_SetColorScheme(sender, False, False, True, True, 10)
    End Sub

    Private Sub ComboGeneral2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbG2b.InitializeLayout, cmbG2a.InitializeLayout
        Call gp_SetColorScheme(sender, False, False, True, True, 10)

    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Select Case e.Tool.Key

            Case "Help"
                Help.ShowHelp(Me.ActiveControl, BQMYOBMain.HelpFilePath, HelpNavigator.TopicId, BQMYOBMain.HelpIndex.ToString)

            Case "Reset Links"

                ' Nothing is changed unless the user answers Yes.
                If MessageBox.Show("Reset Links removes all references between the selected MYOB datafile " & vbCrLf & "and the current BillQuick datafile." _
                                & "You can re-sync your data after this." & vbCrLf & vbCrLf & _
                                  "Are you sure you want to continue?", _
                    "WELLEZA-MYOB Integration", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    ' State 0 is ConnectionState.Closed; ClearCurrentDBLinks issues its commands
                    ' on BQConn, so it is opened here first.
                    If BQConn.State = 0 Then BQConn.Open()
                    Call ClearCurrentDBLinks()

                End If

            Case "Save"
                ' fp_SaveSettings is reached only after BQConn has been opened.
                If BQConn.State = 0 Then BQConn.Open()
                Call fp_SaveSettings()

            Case "Close"
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Sets MYOBLinkID to NULL in every row of eleven tables, one statement at a time on a single
    ''' reused command. If a statement fails, the tables before it stay cleared, the rest are
    ''' untouched, and the Catch reports the error.
    ''' </summary>
    Private Sub ClearCurrentDBLinks()
        Dim mydbconn As System.Data.OleDb.OleDbConnection
        Try

            mydbconn = New OleDbConnection(BQConn.ConnectionString)
            mydbconn.Open()
            Dim strSQL As String
            Dim cmdSQL As New OleDbCommand

            ' The command runs on BQConn, which the toolbar handler has already opened.
            cmdSQL.Connection = BQConn

            strSQL = "UPDATE Activity SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE Expense SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE Client SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE Employee SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE Project SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE TimeEntry SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE Payment SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE ManInvDetail SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE TransactionTable SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE AccountList SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            strSQL = "UPDATE VendorBill SET MYOBLinkID=NULL;"
            cmdSQL.CommandText = strSQL
            cmdSQL.ExecuteNonQuery()

            ' The confirmation is shown only after all eleven updates have finished without an
            ' exception.
            MessageBox.Show("Current Database Links with MYOB have been cleared!" & vbCrLf & _
                            "You can now re-sync your data.", "WELLEZA-MYOB Sync", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
            MessageBox.Show("The Process could not be completed.Please try again..." & vbCrLf & _
            ex.Message, "WELLEZA-MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            mydbconn.Close()
            mydbconn = Nothing
        End Try

    End Sub


    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged

        ' If a tab is shown with nothing selected, setting SelectedIndex to 0 raises
        ' SelectedIndexChanged, and that loads the first item's settings.
        Select Case e.Tab.Key
            Case "Get Settings"
                If lstGetItems.SelectedItem Is Nothing Then lstGetItems.SelectedIndex = 0
            Case "Send Settings"
                If lstSendItems.SelectedItem Is Nothing Then lstSendItems.SelectedIndex = 0
        End Select

    End Sub


    Private Sub cmbInAcct_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbInAcct.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 140
            .Columns(1).Width = 220
        End With
        Call gp_SetColorScheme(sender, False, False, True, True, 10)
    End Sub

    Private Sub cmbInAcct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInAcct.TextChanged
        On Error Resume Next

        ' sender.Tag chooses the column, so the combo's Tag must hold a valid column index. The
        ' late-bound sender access and the error suppression mean a bad Tag is silently ignored.
        fs_SendValues(fi_CurrentSendItem, sender.tag) = sender.Text

    End Sub

    Private Sub cmbInAcct_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbInAcct.KeyUp
        On Error Resume Next

        If e.KeyCode <> Keys.Tab Then
            gp_ddkeyup(e, cmbInAcct, True)
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    Private Sub chkZeroJointInv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZeroJointInv.CheckedChanged
        ' Column 17 of the current send row stores "1" when the box is checked and "0" otherwise.
        If chkZeroJointInv.Checked Then
            fs_SendValues(fi_CurrentSendItem, 17) = "1"
        Else
            fs_SendValues(fi_CurrentSendItem, 17) = "0"
        End If
    End Sub
End Class
End Namespace
