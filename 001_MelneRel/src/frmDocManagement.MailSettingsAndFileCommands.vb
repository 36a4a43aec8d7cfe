Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports OL = Microsoft.Office.Interop.Outlook

Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>The files and folders chosen by Copy, waiting for Paste.</summary>
    Private fo_PathsToCopy As New List(Of String)

#Region "E-mail settings"
    ''' <summary>The "Use Local Cache" box shows the stored setting; with none stored the cache is used.</summary>
    Private Sub fl_GetValueOfSettingsCheckBox()
        ' The stored text is turned back into a Boolean with CBool, the reverse of the CStr that
        ' Apply uses to write it.
        Dim ls_Value As String = gf_GetSettings("frmDocManagement", "LOCAL_CACHE_MAIL")
        chkLocal.Checked = (ls_Value = "" OrElse CBool(ls_Value))
    End Sub

    ''' <summary>Lists Outlook's folders, nested as in Outlook, each with a box to read it or not.</summary>
    Private Sub fp_GetNodesMain()
        ' Every call starts a new Outlook Application object through COM and reads folders from
        ' its current session.
        Dim lo_Outlook As New OL.Application
        Dim lo_NameSpace As OL._NameSpace = lo_Outlook.Session
        trvFolders.Nodes.Clear()
        trvFolders.Override.NodeStyle = NodeStyle.CheckBox
        ' Outlook collections are 1-based, so the loop runs from 1 to Count.
        For li_Folder As Integer = 1 To lo_NameSpace.Folders.Count
            ' ParentNode is reassigned on each pass, so after the loop it holds the node of the
            ' last top-level store.
            ParentNode = fp_AddFolderNode(trvFolders.Nodes, lo_NameSpace.Folders.Item(li_Folder))
            ParentNode.Expanded = True
        Next
    End Sub

    Private Function fp_AddFolderNode(ByVal pNodes As TreeNodesCollection, ByVal pFolder As OL.MAPIFolder) As UltraTreeNode
        ' Each node's key is the folder's EntryID and its text is the folder's name. The EntryID
        ' key is what fp_CheckNodes and fp_CheckedIDs match against the stored setting.
        Dim lo_Node As UltraTreeNode = pNodes.Add(pFolder.EntryID, pFolder.Name)
        For li_Sub As Integer = 1 To pFolder.Folders.Count
            fp_AddFolderNode(lo_Node.Nodes, pFolder.Folders.Item(li_Sub))
        Next
        Return lo_Node
    End Function

    ''' <summary>Checks the folders the stored setting says to read (all of them when nothing is stored).</summary>
    Private Sub fp_LoadFolderSettings()
        Dim ls_Stored As String = gf_GetSettings("DM", "OL_Folders_to_Read")
        ' An empty stored value still splits into one empty element, so the "check everything"
        ' case is passed separately as pAll instead of relying on the list.
        Dim lo_IDs As New List(Of String)(ls_Stored.Split(","c))
        fp_CheckNodes(trvFolders.Nodes, lo_IDs, ls_Stored = "")
    End Sub

    Private Sub fp_CheckNodes(ByVal pNodes As TreeNodesCollection, ByVal pIDs As List(Of String), ByVal pAll As Boolean)
        For Each lo_Node As UltraTreeNode In pNodes
            ' A node is checked when pAll is set or its EntryID key is listed. Otherwise it is
            ' unchecked, so a stale check left in the tree is cleared too.
            lo_Node.CheckedState = If(pAll OrElse pIDs.Contains(lo_Node.Key), CheckState.Checked, CheckState.Unchecked)
            fp_CheckNodes(lo_Node.Nodes, pIDs, pAll)
        Next
    End Sub

    ''' <summary>
    ''' Collects the keys of checked nodes depth-first, each parent before its children, into the
    ''' list the caller passes in.
    ''' </summary>
    Private Sub fp_CheckedIDs(ByVal pNodes As TreeNodesCollection, ByVal pIDs As List(Of String))
        For Each lo_Node As UltraTreeNode In pNodes
            If lo_Node.CheckedState = CheckState.Checked Then pIDs.Add(lo_Node.Key)
            fp_CheckedIDs(lo_Node.Nodes, pIDs)
        Next
    End Sub

    ''' <summary>Checking a folder checks the folders inside it, unchecking unchecks them.</summary>
    Private Sub trvFolders_AfterCheck(ByVal sender As Object, ByVal e As NodeEventArgs) Handles trvFolders.AfterCheck
        For Each lo_Child As UltraTreeNode In e.TreeNode.Nodes
            ' Only children whose state differs are reassigned, and each child takes the parent's
            ' new state.
            If lo_Child.CheckedState <> e.TreeNode.CheckedState Then lo_Child.CheckedState = e.TreeNode.CheckedState
        Next
    End Sub

    ''' <summary>Apply stores the folders to read and the cache choice; Clear Cache empties the local mail cache.</summary>
    Private Sub utbSettings_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles utbSettings.ToolClick
        Select Case e.Tool.Key
            Case "btnApply"
                Dim lo_IDs As New List(Of String)
                fp_CheckedIDs(trvFolders.Nodes, lo_IDs)
                ' The checked EntryIDs are stored comma-joined; for example, two checked folders
                ' with IDs A and B give "A,B". With nothing checked, an empty string is stored,
                ' which fp_LoadFolderSettings reads back as every folder checked and
                ' fp_FillTableRow reads as every mail folder.
                ff_WriteSettings("DM", "OL_Folders_to_Read", String.Join(",", lo_IDs.ToArray()))
                ff_WriteSettings("frmDocManagement", "LOCAL_CACHE_MAIL", CStr(chkLocal.Checked))
                gp_ShowConfirmMessage("E-mail settings saved.", True)
            Case "btnClear"
                If MessageBox.Show("Are you sure to clear BillQuick's local e-mail cache?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
                For Each ls_File As String In New String() {"\OutLookIn.txt", "\OutLookOut.txt"}
                    ' The cache files are emptied in place rather than deleted, and a file that
                    ' does not exist is skipped.
                    If IO.File.Exists(Application.StartupPath & ls_File) Then IO.File.WriteAllText(Application.StartupPath & ls_File, "")
                Next
                ' The in-memory incoming and sent tables are cleared as well, so what is shown
                ' matches the emptied files.
                MailTable.Clear()
                MailTableO.Clear()
        End Select
    End Sub

    ''' <summary>Delete removes the selected sent e-mails from the local cache of sent mail.</summary>
    Private Sub MailGridO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MailGridO.KeyDown
        ' The handler acts only on the Delete key, with rows present and an active row.
        If MailGridO.Rows.Count = 0 OrElse e.KeyCode <> Keys.Delete OrElse MailGridO.ActiveRow Is Nothing Then Exit Sub
        ' Handled is set before the question is asked, so the grid does not act on Delete even
        ' when the user cancels.
        e.Handled = True
        If MessageBox.Show("Are you sure to Delete the email from BillQuick's local Cache?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The active row's EntryID is taken along with those of all selected rows. A repeated ID
        ' does no harm, because the list is only used with Contains.
        Dim lo_EntryIds As New List(Of String) From {MailGridO.ActiveRow.Cells("EntryID").Text.Trim}
        For Each lo_Row As UltraGridRow In MailGridO.Selected.Rows
            lo_EntryIds.Add(lo_Row.Cells("EntryID").Text.Trim)
        Next
        ' The grid's own delete prompt is turned off in BeforeRowsDeleted, so only the question
        ' above is shown.
        MailGridO.DeleteSelectedRows()
        Dim ls_File As String = Application.StartupPath & "\OutLookOut.txt"
        If Not IO.File.Exists(ls_File) Then Exit Sub
        ' Records are ten fields long, field 8 holding the EntryID, as in the incoming mail cache.
        Dim ls_Split As String = "~" & Keys.Attn & "~"
        ' The whole file is split on the field separator, so records become consecutive runs of
        ' fields and each line break stays attached to the next field.
        Dim ls_Data() As String = Split(IO.File.ReadAllText(ls_File, System.Text.Encoding.Default), ls_Split)
        Dim lo_Kept As New System.Text.StringBuilder
        ' The loop stops one short of UBound because the text after the final separator forms an
        ' extra element. For example, two complete records give 21 elements (UBound 20), and the
        ' loop visits starts 0 and 10.
        For li_I As Integer = 0 To UBound(ls_Data) - 1 Step 10
            ' A trailing group of fewer than ten fields is dropped, and so is any record whose
            ' field 8 is one of the deleted EntryIDs.
            If li_I + 9 > UBound(ls_Data) OrElse lo_EntryIds.Contains(ls_Data(li_I + 8).Trim) Then Continue For
            For li_F As Integer = 0 To 9
                ' Trimming each field strips the line break carried over from the previous record,
                ' and a new one is added after each record.
                lo_Kept.Append(ls_Data(li_I + li_F).Trim).Append(ls_Split)
            Next
            lo_Kept.Append(vbCrLf)
        Next
        ' The file is rewritten with only the records that were kept, using the same Default
        ' encoding it was read with.
        IO.File.WriteAllText(ls_File, lo_Kept.ToString, System.Text.Encoding.Default)
    End Sub

    Private Sub MailGridO_BeforeRowsDeleted(ByVal sender As Object, ByVal e As BeforeRowsDeletedEventArgs) Handles MailGridO.BeforeRowsDeleted
        ' The confirmation is already shown in KeyDown, so the grid's own prompt is suppressed.
        e.DisplayPromptMsg = False
    End Sub
#End Region

#Region "Files and folders"
    ''' <summary>Deletes the files and folders selected in the folder view, after asking.</summary>
    Private Sub lp_DeleteFolderFile()
        ' Deleting needs the open-files permission flag, not the create flag that Paste checks.
        If fbAllowOpenFiles = False Then
            MessageBox.Show("You need a higher level of permissions to Delete folders/files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If ExplorerView.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Are you sure you want to delete the selected item(s)?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            For Each lo_Item As ListViewItem In ExplorerView.SelectedItems
                ' Each list item's Tag holds the shell item whose Path is the real file-system
                ' path.
                Dim ls_Path As String = CType(lo_Item.Tag, ExplorerLib.CShItem).Path
                ' Folders go to DeleteDirectory and files are deleted directly. A path that is
                ' neither, for example one already removed, is skipped.
                If IO.Directory.Exists(ls_Path) Then
                    DeleteDirectory(ls_Path)
                ElseIf IO.File.Exists(ls_Path) Then
                    IO.File.Delete(ls_Path)
                End If
            Next
        Catch ex As Exception
            ' The Try wraps the whole loop, so the first failure stops the remaining deletions,
            ' and the view is still refreshed afterwards.
            gp_ExceptionHandler(ex, False, True)
        End Try
        mnuRefresh_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Copy: remembers the paths of the selected files and folders for Paste.</summary>
    Private Sub lp_KeepPathsToCopy()
        fo_PathsToCopy.Clear()
        For Each lo_Item As ListViewItem In ExplorerView.SelectedItems
            fo_PathsToCopy.Add(CType(lo_Item.Tag, ExplorerLib.CShItem).Path)
        Next
        ' The folder of the first copied path is kept as the copy source. It is empty when nothing
        ' was selected.
        strSourceForCopyPath = If(fo_PathsToCopy.Count > 0, IO.Path.GetDirectoryName(fo_PathsToCopy(0)), "")
    End Sub

    ''' <summary>Paste: copies the remembered files and folders into the folder shown.</summary>
    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        ' Paste needs a prior Ctrl+C (blnIsPaste), at least one remembered path, and a current
        ' item g_item to paste beside.
        If Not blnIsPaste OrElse fo_PathsToCopy.Count = 0 OrElse g_item Is Nothing Then Exit Sub
        If fbAllowCreate = False Then
            MessageBox.Show("You need a higher level of permissions to create folders/files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' A pending empty-folder path takes precedence over the current item's path.
        Dim ls_Target As String = If(strEmptyDirPath <> "", strEmptyDirPath, g_item.Path)
        ' When the target is a file, its containing folder is used instead.
        If IO.File.Exists(ls_Target) Then ls_Target = IO.Path.GetDirectoryName(ls_Target)
        Try
            For Each ls_Source As String In fo_PathsToCopy
                ' Each copy keeps its source name, so pasting into the source's own folder targets
                ' the same path.
                Dim ls_Dest As String = IO.Path.Combine(ls_Target, IO.Path.GetFileName(ls_Source))
                If IO.Directory.Exists(ls_Source) Then
                    fp_CopyFolder(ls_Source, ls_Dest)
                ElseIf IO.File.Exists(ls_Source) Then
                    ' Overwrite is False, so an existing destination file throws. The Try around
                    ' the loop then ends the paste for every remaining path.
                    IO.File.Copy(ls_Source, ls_Dest, False)
                End If
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        mnuRefresh_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Sub fp_CopyFolder(ByVal pSource As String, ByVal pDest As String)
        ' The destination folder is created first; CreateDirectory does nothing if it already
        ' exists.
        IO.Directory.CreateDirectory(pDest)
        For Each ls_File As String In IO.Directory.GetFiles(pSource)
            ' Files are copied without overwriting, before the subfolders are handled.
            IO.File.Copy(ls_File, IO.Path.Combine(pDest, IO.Path.GetFileName(ls_File)), False)
        Next
        For Each ls_Dir As String In IO.Directory.GetDirectories(pSource)
            ' Each subfolder recurses with a destination of the same name under pDest, copying the
            ' whole tree.
            fp_CopyFolder(ls_Dir, IO.Path.Combine(pDest, IO.Path.GetFileName(ls_Dir)))
        Next
    End Sub

    ''' <summary>Delete, F2 (rename), Enter (open), Ctrl+C and Ctrl+V in the folder view.</summary>
    Private Sub ExplorerView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ExplorerView.KeyDown
        ' Select Case True runs only the first case whose condition holds, so Delete is checked
        ' before the Ctrl combinations.
        Select Case True
            Case e.KeyCode = Keys.Delete : lp_DeleteFolderFile()
            Case e.KeyCode = Keys.F2 AndAlso ExplorerView.SelectedItems.Count > 0
                ExplorerView.LabelEdit = True
                ' The old path is kept in strOldItem before editing begins, and label editing is
                ' switched on only for this rename.
                strOldItem = CType(ExplorerView.SelectedItems(0).Tag, ExplorerLib.CShItem).Path
                ExplorerView.SelectedItems(0).BeginEdit()
            Case e.KeyCode = Keys.Enter : ExplorerView_DoubleClick(ExplorerView, EventArgs.Empty)
            Case e.Control AndAlso e.KeyCode = Keys.C
                lp_KeepPathsToCopy()
                ' blnIsPaste is set after the paths are stored, which is what mnuPaste_Click and
                ' the view menu test.
                blnIsPaste = True
            Case e.Control AndAlso e.KeyCode = Keys.V : mnuPaste_Click(mnuPaste, EventArgs.Empty)
            ' Unhandled keys leave the handler without setting Handled, so the list view still
            ' processes them.
            Case Else : Exit Sub
        End Select
        e.Handled = True
    End Sub

    ''' <summary>The view menu marks the view the folder view is in.</summary>
    Private Sub ViewMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewMenu.Popup
        mnuViewLargeIcons.Checked = (ExplorerView.View = View.LargeIcon)
        mnuViewSmallIcons.Checked = (ExplorerView.View = View.SmallIcon)
        mnuViewList.Checked = (ExplorerView.View = View.List)
        mnuViewDetails.Checked = (ExplorerView.View = View.Details)
        ' Paste is offered only after a copy that remembered at least one path.
        mnuPaste.Enabled = blnIsPaste AndAlso fo_PathsToCopy.Count > 0
    End Sub

    ''' <summary>"Folder..": picks the folder under which client (or project) folders are made.</summary>
    Private Sub cmdFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClientFolder.Click, cmdProjectFolder.Click
        Dim lo_Dialog As New FolderBrowserDialog
        If lo_Dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The client button fills txtAutoFolder and the project button fills txtAutoFolder2.
        Dim lo_Box As TextBox = If(sender Is cmdClientFolder, txtAutoFolder, txtAutoFolder2)
        Dim ls_Line As String = lo_Dialog.SelectedPath & If(sender Is cmdClientFolder, "\{CLIENTCOMPANY}", "\{CLIENTCOMPANY}\{PROJECTID}")
        ' New lines are appended with a comma and a line break. For example, existing text "X" and
        ' a chosen folder F with the client button give "X," then a new line "F\{CLIENTCOMPANY}".
        lo_Box.Text = If(lo_Box.Text.Trim = "", ls_Line, lo_Box.Text.TrimEnd & "," & vbCrLf & ls_Line)
    End Sub
#End Region

#Region "Toolbars, filters and help"
    Private Sub TBContext_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles TBContext.ToolClick
        Select Case e.Tool.Key
            ' kFind, kCreate and kEmails run the same routines as the main toolbar's kSearch,
            ' kCreate and kViewEmail keys.
            Case "kFind" : txtIDSearch_Validating()
            Case "kCreate" : cmdCreate_Click()
            Case "kEmails" : cmdReadMail_Click()
        End Select
    End Sub

    ''' <summary>The filter panel: Clear All removes every filter choice; Autofit sizes its lists.</summary>
    Private Sub tbfilterSet_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles tbfilterSet.ToolClick
        Dim lo_Grids() As UltraGrid = {gridClientID, gridCG, gridCity, gridState, gridZip}
        Select Case e.Tool.Key
            Case "kClearAll"
                ' fbFilterSelInProgress stays True while the boxes and grid selections are
                ' cleared, and is reset before fp_Groupings runs.
                fbFilterSelInProgress = True
                For Each lo_Box As TextBox In New TextBox() {txtClientIDSel, txtCGSel, txtCitySel, txtStateSel, txtZipShow}
                    lo_Box.Text = ""
                Next
                For Each lo_Grid As UltraGrid In lo_Grids
                    lo_Grid.Selected.Rows.Clear()
                Next
                fbFilterSelInProgress = False
                ' fi_ComboChange is set to -1 before fp_Groupings runs, as the Enter handler also
                ' does.
                fi_ComboChange = -1
                fp_Groupings(chkClient, True)
            Case "kAutofit"
                Dim lb_Fit As Boolean = CType(e.Tool, StateButtonTool).Checked
                For Each lo_Grid As UltraGrid In lo_Grids
                    lo_Grid.DisplayLayout.AutoFitStyle = If(lb_Fit, AutoFitStyle.ResizeAllColumns, AutoFitStyle.None)
                Next
                ' CInt turns True into -1 and False into 0, so those are the values saved.
                gf_SaveRegSetting("BQ90", Me.Name, "AFCFilter", CInt(lb_Fit))
        End Select
    End Sub

    ''' <summary>Enter in a filter box applies that filter.</summary>
    Private Sub FilterBoxes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCGSel.KeyPress, txtCitySel.KeyPress, txtClientIDSel.KeyPress, txtStateSel.KeyPress, txtZipShow.KeyPress
        ' Only Enter (character 13) applies a filter; every other key types normally.
        If e.KeyChar <> ChrW(13) Then Exit Sub
        e.Handled = True
        ' The client check box is the default, and the chains below select the box that matches
        ' the sender's filter.
        Dim lo_Check As CheckBox = chkClient
        If sender Is txtCGSel Then lo_Check = chkGroup
        If sender Is txtCitySel Then lo_Check = chkCity
        If sender Is txtStateSel Then lo_Check = chkState
        If sender Is txtZipShow Then lo_Check = chkZip
        ' Non-empty text checks the filter's box, while empty text leaves the box as it was.
        If CType(sender, TextBox).Text.Trim <> "" Then lo_Check.CheckState = CheckState.Checked
        fi_ComboChange = -1
        fp_Groupings(lo_Check, True)
    End Sub

    Private Sub lnkHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        ' The help menu opens at the mouse position relative to the link.
        cmHelp.Show(lnkHelp, New System.Drawing.Point(e.X, e.Y))
    End Sub

    Private Sub HelpItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem100.Click, MenuItem101.Click, MenuItem103.Click, MenuItem104.Click, MenuItem105.Click, MenuItem106.Click
        ' Topic 47 is the default, used by MenuItem100 and MenuItem101. The other items map to
        ' their own topic numbers.
        Dim li_Topic As Short = 47
        If sender Is MenuItem106 Then li_Topic = 143
        If sender Is MenuItem103 Then li_Topic = 144
        If sender Is MenuItem104 Then li_Topic = 284
        If sender Is MenuItem105 Then li_Topic = 145
        gp_ShowHelp(li_Topic, Me)
    End Sub
#End Region

End Class
