Option Strict Off
Option Explicit On

Partial Module mdlGDatabase

    ''' <summary>
    ''' The last steps of the start, once the user has logged in: the data file's number formats,
    ''' and the status bar naming the company, the data file and the user.
    ''' </summary>
    Public Sub gp_FinalSettings(ByRef ObjSplash As frmSplash)
        Dim ls_Status As String

        If Not ObjSplash Is Nothing Then
            ObjSplash.lblProgress.Text = "Applying settings..."
            ObjSplash.pbLoad.Value = 90
            ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)
        End If

        gp_SetDecFormat()
        ' The memo boxes' auto-complete lists, of the user now logged in.
        g_objAutoComp = New BQAutoComplete90.clsAutoComplete(gs_ConnectString, gs_UserID)

        If gf_GetSettings("OTHER2", "HIDEDBLOC") = "-1" Then
            ls_Status = Trim(gs_CoName) & " (" & gs_UserID & ")"
        Else
            ls_Status = Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
        End If
        frmMain.DefInstance.sbFrmMain.Items(1).Text = ls_Status
        frmMain.DefInstance.sbFrmMain.Items(1).ToolTipText = ls_Status

        If Not ObjSplash Is Nothing Then
            ObjSplash.pbLoad.Value = 100
            ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The report folder: the one chosen in Preferences (saved without the trailing backslash),
    ''' else Reports beside the program. gs_ReportDir always ends with "\".
    ''' </summary>
    Public Sub gp_GetReportDir()
        Dim ls_Dir As String

        ls_Dir = Trim(gf_GetRegistryPrefs("", "Reports")).TrimEnd(Chr(0))
        If ls_Dir = "" Then ls_Dir = AppPath & "\Reports"
        If Not ls_Dir.EndsWith("\") Then ls_Dir = ls_Dir & "\"
        gs_ReportDir = ls_Dir
    End Sub

    ''' <summary>
    ''' Backs the data file up to a file the user picks, and records the day (REMINDER
    ''' LASTBACKUPON) so the backup reminder stays quiet until tomorrow.
    ''' </summary>
    Public Sub gp_filebackup()
        Dim lo_Dialog As New SaveFileDialog

        Try
            lo_Dialog.Title = "Backup Data File"
            lo_Dialog.Filter = "BillQuick Backup (*.bak)|*.bak|All Files (*.*)|*.*"
            lo_Dialog.FileName = IO.Path.GetFileNameWithoutExtension(gs_DBDir.Trim) & Format(Now, "_yyyyMMdd") & ".bak"
            lo_Dialog.InitialDirectory = IO.Path.GetDirectoryName(gs_DBDir.Trim)
            lo_Dialog.OverwritePrompt = True
            If lo_Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The file is copied closed, so that everything written so far is in it.
            If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
            IO.File.Copy(gs_DBDir.Trim, lo_Dialog.FileName, True)
            gp_cnGlobal(True)

            ff_WriteSettings("REMINDER", "LASTBACKUPON", Format(Now, "Short Date"))
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("Backup completed: " & lo_Dialog.FileName, "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            gp_cnGlobal(True)
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the data file with a backup the user picks, after a confirmation; the current file
    ''' is kept beside it as .old until the copy has succeeded.
    ''' </summary>
    Public Sub gp_FileRestore()
        Dim lo_Dialog As New OpenFileDialog
        Dim ls_Old As String = ""

        Try
            lo_Dialog.Title = "Restore Data File"
            lo_Dialog.Filter = "BillQuick Backup (*.bak)|*.bak|All Files (*.*)|*.*"
            lo_Dialog.InitialDirectory = IO.Path.GetDirectoryName(gs_DBDir.Trim)
            lo_Dialog.CheckFileExists = True
            If lo_Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            If MessageBox.Show("Restoring replaces the current data file:" & vbCrLf & gs_DBDir.Trim & vbCrLf & "with " & lo_Dialog.FileName & ". Continue?", "Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
            ls_Old = gs_DBDir.Trim & ".old"
            IO.File.Copy(gs_DBDir.Trim, ls_Old, True)
            IO.File.Copy(lo_Dialog.FileName, gs_DBDir.Trim, True)
            IO.File.Delete(ls_Old)
            gp_cnGlobal(True)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("Restore completed.", "Restore", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' A copy that failed part way is undone from the kept file.
            If ls_Old <> "" AndAlso IO.File.Exists(ls_Old) Then IO.File.Copy(ls_Old, gs_DBDir.Trim, True)
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

End Module
