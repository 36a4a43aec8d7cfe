' Runs a shell-folder browser inside the document form. Selecting a node in the Explorer1 tree
' fills the ExplorerView list with its sorted folders, then its files. Each list row keeps its
' CShItem in Tag, and the double-click, toolbar and label-edit handlers read it back to open,
' print, rename, delete, create or copy items. Selecting a row in gridDoc builds a folder path
' from a text template filled with client or project values and sets it as the tree's root.
' Renaming spans three handlers: the rename tool turns on LabelEdit, AfterLabelEdit validates the
' name and moves the item, and the next mouse-down in the list re-roots the tree at the saved
' parent folder.
Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

#Region "Explorer "


    ''' <summary>
    ''' Opens the first selected item, if fbAllowOpenFiles permits it. A folder becomes the tree's
    ''' root. A file-system file goes to the shell "open" verb. Any exception is swallowed, so a
    ''' failed launch shows nothing to the user.
    ''' </summary>
    Private Sub ExplorerView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExplorerView.DoubleClick
        If fbAllowOpenFiles = False Then
            MessageBox.Show("You need a higher level of permissions to Open folders/files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else


            Try
                Dim item As ExplorerLib.CShItem
                Dim wantToOpenFolder As Boolean
                If ExplorerView.SelectedItems.Count > 0 Then
                    item = CType(ExplorerView.SelectedItems(0).Tag, ExplorerLib.CShItem)
                    SetUpComboBox(item)
                    If item.IsFolder Then
                        Explorer1.RootItem = item
                    Else
                        ' Items outside the file system have no path to launch, so they are not
                        ' opened.
                        If item.IsFileSystem Then
                            'Create the arguments for execution and initialization.

                            wantToOpenFolder = ExplorerLib.OpenApp.ShellEx(item.Path, _
                            ExplorerLib.OpenApp.EShellShowConstants.SW_SHOWNORMAL, Me.Handle.ToInt32, _
                            "", "open", Nothing)
                        End If
                    End If
                End If

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' On right-click with a selection, attaches "ActionMenu" and sets which tools are enabled.
    ''' btnBack and mnuPrint are on for files and off for folders. With no selection, the toolbar
    ''' menu is detached and ViewMenu becomes the list's context menu instead.
    ''' </summary>
    Private Sub ExplorerView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExplorerView.MouseUp
        If e.Button = MouseButtons.Right Then
            If ExplorerView.SelectedItems.Count > 0 Then
                Me.DocToolBar.SetContextMenuUltra(ExplorerView, "ActionMenu")
                Dim item As ExplorerLib.CShItem = CType(ExplorerView.SelectedItems(0).Tag, ExplorerLib.CShItem)
                If item.IsFolder Then
                    DocToolBar.Tools.Item("btnBack").SharedProps.Enabled = False
                    DocToolBar.Tools.Item("mnuPrint").SharedProps.Enabled = False
                Else
                    DocToolBar.Tools.Item("mnuPrint").SharedProps.Enabled = True
                    DocToolBar.Tools.Item("btnBack").SharedProps.Enabled = True
                End If

                ' This check runs after the folder/file branch, so it overrides the print enabling
                ' done for files.
                If item.TypeName = "Briefcase" Then
                    DocToolBar.Tools.Item("mnuPrint").SharedProps.Enabled = False
                End If

            Else
                Me.DocToolBar.SetContextMenuUltra(ExplorerView, "")
                ExplorerView.ContextMenu = ViewMenu
            End If
        End If
    End Sub


    ''' <summary>
    ''' Handles tree node selection. Folders are listed for every node, and files for every node
    ''' except My Computer. Each group is sorted on its own and folders are added first, so all
    ''' folders stay above all files. Each row gets size, type and modified columns, and its CShItem
    ''' is stored in Tag.
    ''' </summary>
    Private Sub AfterNodeSelect(ByVal pathName As String, ByVal CSI As ExplorerLib.CShItem) Handles Explorer1.ExplorerNodeSelected
        Dim dirs As New ArrayList
        Dim files As New ArrayList
        If CSI.DisplayName.Equals(ExplorerLib.CShItem.strMyComputer) Then
            dirs = CSI.GetDirectories()
        Else
            dirs = CSI.GetDirectories()
            files = CSI.GetFiles()
        End If

        SetUpComboBox(CSI)

        Dim itemsCount As Integer = dirs.Count + files.Count
        If itemsCount > 0 Then
            'not an empty directory 
            dirs.Sort()
            files.Sort()

            Text = pathName
            Dim items As New ArrayList(itemsCount)
            items.AddRange(dirs)
            items.AddRange(files)

            ' BeginUpdate/EndUpdate stop the list repainting while it is cleared and rebuilt.
            ExplorerView.BeginUpdate()
            ExplorerView.Items.Clear()
            Dim item As ExplorerLib.CShItem
            For Each item In items
                Dim listItem As ListViewItem = New ListViewItem(item.DisplayName)
                With listItem
                    ' Only files on a non-disk file-system item get a size. For example, Length
                    ' 5120 is over 1024, and 5120/1024 = 5 gives "5 KB". Length 800 gives "800
                    ' Bytes". Exactly 1024 still takes the bytes branch, giving "1024 Bytes".
                    If Not (item.IsDisk) And (item.IsFileSystem) And Not (item.IsFolder) Then
                        If item.Length > CType(1024, Int64) Then
                            .SubItems.Add(Format((item.Length / 1024), "#,### KB"))
                        Else
                            .SubItems.Add(Format(item.Length, "##0 Bytes"))
                        End If
                    Else
                        .SubItems.Add("")
                    End If
                    'set filetype column
                    .SubItems.Add(item.TypeName)
                    'set modified column
                    If item.IsDisk Then
                        .SubItems.Add("")
                    ElseIf item.LastWriteTime = testTime Then
                        .SubItems.Add("")
                    Else
                        .SubItems.Add(item.LastWriteTime)
                    End If
                    .ImageIndex = ExplorerLib.SystemImageListManager.GetIconIndex(item, False)
                    .Tag = item
                End With
                ExplorerView.Items.Add(listItem)
            Next
            ExplorerView.EndUpdate()
            ' After the loop, item holds the last entry listed. That is the last sorted file if
            ' there are any files, otherwise the last folder.
            g_item = item
            ' Cleared here so strEmptyDirPath is non-empty only while the current folder has no
            ' entries.
            strEmptyDirPath = ""
        Else

            ' For an empty folder the list stays cleared. The folder's CShItem and its path string
            ' are kept in g_item and strEmptyDirPath for other code to use.
            ExplorerView.BeginUpdate()
            ExplorerView.Items.Clear()
            If itemsCount = 0 Then
                Dim ltm As ExplorerLib.CShItem = New ExplorerLib.CShItem(pathName)
                Dim listItem As New ListViewItem
                strEmptyDirPath = ltm.Path.ToString()
                listItem.Tag = ltm.Path
                g_item = ltm
            End If
            ExplorerView.EndUpdate()
            ' Unlike the non-empty branch, this sets the list view's own Text, not the form
            ' caption.
            ExplorerView.Text = pathName + "Has No Items"
        End If

    End Sub

#End Region

#Region "Toolbar events"


    ''' <summary>
    ''' Reads the CShItem at the chosen index from BackList before clearing BackList and the combo
    ''' items, then roots the tree there. The bounds check ignores index -1 and any index with no
    ''' matching BackList entry.
    ''' </summary>
    Private Sub cb1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb1.SelectedIndexChanged
        With cb1
            If .SelectedIndex > -1 AndAlso .SelectedIndex < Me.BackList.Count Then
                Dim i As ExplorerLib.CShItem = CType(Me.BackList.Item(.SelectedIndex), ExplorerLib.CShItem)
                Me.BackList.Clear()
                .Items.Clear()
                Explorer1.RootItem = i
            End If
        End With
    End Sub


    ''' <summary>
    ''' Dispatches toolbar clicks by tool key.
    ''' </summary>
    Private Sub DocToolBar_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles DocToolBar.ToolClick
        Select Case e.Tool.Key
            Case "btnBack"

                ' Choosing the first combo entry lets cb1_SelectedIndexChanged do the navigation.
                If cb1.Items.Count > 0 Then
                    cb1.SelectedItem = cb1.Items(0)
                End If
            Case "mnuViewLargeIcons"
                ExplorerView.View = View.LargeIcon
            Case "mnuViewSmallIcons"
                ExplorerView.View = View.SmallIcon
            Case "mnuViewList"
                ExplorerView.View = View.List
            Case "mnuViewDetails"
                ExplorerView.View = View.Details
            Case "mnuRefresh"
                ' Control.Refresh only repaints the list; it does not re-read the folder from
                ' disk.
                ExplorerView.Refresh()
            Case "mnuOpen"
                If fbAllowOpenFiles = False Then
                    MessageBox.Show("You need a higher level of permissions to Open folders/files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else


                    ' Assumes an item is selected. The right-click handler attaches ActionMenu
                    ' only when one is.
                    Dim item As ExplorerLib.CShItem = CType(ExplorerView.SelectedItems(0).Tag, ExplorerLib.CShItem)
                    SetUpComboBox(item)
                    Dim wantToOpenFolder As Boolean
                    If item.IsFolder Then
                        Explorer1.RootItem = item
                    Else
                        If item.IsFileSystem Then
                            'Create the arguments for execution and initialization.

                            wantToOpenFolder = ExplorerLib.OpenApp.ShellEx(item.Path, _
                            ExplorerLib.OpenApp.EShellShowConstants.SW_SHOWNORMAL, Handle.ToInt32, _
                            "", "open", Nothing)
                        End If
                    End If
                End If
            Case "mnuPrint"
                If fbAllowOpenFiles = False Then
                    MessageBox.Show("You need a higher level of permissions to Print files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else


                    ' Print treats folders like open and navigates into them. Files are sent to
                    ' the shell "print" verb with SW_SHOWDEFAULT.
                    Dim item As ExplorerLib.CShItem = CType(ExplorerView.SelectedItems(0).Tag, ExplorerLib.CShItem)

                    SetUpComboBox(item)
                    Dim wantToOpenFolder As Boolean
                    If item.IsFolder Then
                        Explorer1.RootItem = item
                    Else
                        wantToOpenFolder = ExplorerLib.OpenApp.ShellEx(item.Path, _
                        ExplorerLib.OpenApp.EShellShowConstants.SW_SHOWDEFAULT, "", "", "print", Handle.ToInt32)
                    End If
                End If
            Case "mnuRename"
                If fbAllowOpenFiles = False Then
                    MessageBox.Show("You need a higher level of permissions to Rename folders/files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else


                    ' Saves the old full path in strOldItem and starts in-place editing. The
                    ' actual rename happens in ExplorerView_AfterLabelEdit, and LabelEdit is
                    ' switched off again by the next selection change.
                    Dim item As ExplorerLib.CShItem = CType(ExplorerView.SelectedItems(0).Tag, ExplorerLib.CShItem)
                    strOldItem = item.Path.ToString()
                    ExplorerView.LabelEdit = True
                    ExplorerView.SelectedItems(0).BeginEdit()
                End If
            Case "mnuDelete"
                lp_DeleteFolderFile()
            Case "mnuNewFolder"
                lp_CreateFolder()
            Case "mnuCopy"
                ' blnIsPaste is set only after lp_KeepPathsToCopy has stored the paths.
                lp_KeepPathsToCopy()
                blnIsPaste = True
        End Select
    End Sub

#End Region

#Region "gridDoc Events"
    ''' <summary>
    ''' Reacts to a new grid selection. For both top-level and child rows it enables kCreate per
    ''' fbAllowCreate, copies ClientID into the kSearch box, clears the list and rebuilds the folder
    ''' through lp_ChangeDir. Only top-level rows also refresh the mail grid, when blnMailChecked is
    ''' set, and load or clear the cached mail tables.
    ''' </summary>
    Private Sub gridDoc_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridDoc.AfterSelectChange
        ' On error number 5 the list is left empty, Back is disabled and the combo is cleared. Any
        ' other error goes to gp_ErrHandler, reported under the name "lp_ChangeValueAssociated".
        On Error GoTo ErrHand
        Me.Text = "Document Management"
        If gridDoc.ActiveRow.ParentRow Is Nothing Then
            TB.Tools.Item("kCreate").SharedProps.Enabled = fbAllowCreate
            Me.TBContext.Tools.Item("kCreate").SharedProps.Enabled = fbAllowCreate
            CType(Me.TB.Tools.Item("kSearch"), TextBoxTool).Text = gridDoc.ActiveRow.Cells("ClientID").Text & ""

            ExplorerView.Items.Clear()
            lp_ChangeDir()
            If blnMailChecked = True Then
                lp_FillMailGrid()
            End If
            Dim blValue As Object = gf_GetSettings("frmDocManagement", "LOCAL_CACHE_MAIL")
            ' An empty LOCAL_CACHE_MAIL setting counts as True, so cached mail is read unless the
            ' setting holds another value.
            If blValue = "" Then blValue = True
            If blValue = True Then
                ' Leaves before reading mail. The folder view has already been updated by
                ' lp_ChangeDir.
                If fbAllowEmails = False Then
                    gp_ShowConfirmMessage("You need a higher level of permissions to view E-Mails...", True)
                    Exit Sub
                End If
                fp_ReadTextFileIN()
                fp_ReadTextFileOUT()
            Else
                ' With caching off, both mail tables are emptied instead of being read.
                MailTable.Clear()
                MailTableO.Clear()
            End If
        Else
            If CType(TB.Tools.Item("kACFolders"), StateButtonTool).Checked = False Then
                ExplorerView.Items.Clear()
            End If
            TB.Tools.Item("kCreate").SharedProps.Enabled = fbAllowCreate
            Me.TBContext.Tools.Item("kCreate").SharedProps.Enabled = fbAllowCreate
            CType(Me.TB.Tools.Item("kSearch"), TextBoxTool).Text = gridDoc.ActiveRow.Cells("ClientID").Text & ""
            ExplorerView.Items.Clear()
            lp_ChangeDir()
        End If
        Exit Sub
ErrHand:
        If Err.Number = 5 Then
            ExplorerView.Items.Clear()
            DocToolBar.Tools.Item("btnBack").SharedProps.Enabled = False
            cb1.Items.Clear()
            Exit Sub
        Else
            gp_ErrHandler(Err.Number, ErrorToString(), "lp_ChangeValueAssociated", False, True)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the folder only for a top-level active row. Any exception, such as having no active
    ''' row, is ignored.
    ''' </summary>
    Private Sub chkAllClients_MouseUp()
        Try
            ExplorerView.Items.Clear()
            If gridDoc.ActiveRow.ParentRow Is Nothing Then
                lp_ChangeDir()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies MailTable and MailTableO into their filtered tables, keeping only rows whose column 6
    ''' matches the active row's ClientEmail after trimming. Kept rows are renumbered in column 0
    ''' from 1. Each row is imported first, then deleted or numbered.
    ''' </summary>
    Private Sub lp_FillMailGrid()


        Try

            Dim lngCount As Short
            Dim lngCountRows As Short
            Dim intRowIn As Short
            Dim intRowOut As Short
            MailTableFiltered.Clear()
            ' intRowIn counts kept rows and doubles as the index of the row just imported. This
            ' relies on Delete removing that row from Rows. Example: A matches, B does not, C
            ' matches. A lands at index 0 and becomes 1. B lands at index 1 and is deleted. C then
            ' lands at index 1 and becomes 2.
            For intI As Integer = 0 To MailTable.Rows.Count - 1
                lngCount = lngCount + 1
                MailTableFiltered.ImportRow(MailTable.Rows(intI))
                If gridDoc.ActiveRow.Cells("ClientEmail").Value.ToString.Trim <> MailTable.Rows(intI).Item(6).ToString.Trim Then
                    MailTableFiltered.Rows(intRowIn).Delete()
                Else
                    MailTableFiltered.Rows(intRowIn).Item(0) = intRowIn + 1
                    intRowIn = intRowIn + 1
                End If
            Next
            ' Setting DataSource to Nothing first forces the grid to rebind to the refilled table.
            MailGrid.DataSource = Nothing
            MailGrid.DataSource = MailTableFiltered
            ' Lets the inbox grid repaint before the outbox pass runs.
            Application.DoEvents()
            MailTableFilteredO.Clear()
            For intI As Integer = 0 To MailTableO.Rows.Count - 1
                lngCountRows = lngCountRows + 1
                MailTableFilteredO.ImportRow(MailTableO.Rows(intI))
                If gridDoc.ActiveRow.Cells("ClientEmail").Value.ToString.Trim <> MailTableO.Rows(intI).Item(6).ToString.Trim Then
                    MailTableFilteredO.Rows(intRowOut).Delete()
                Else
                    MailTableFilteredO.Rows(intRowOut).Item(0) = intRowOut + 1
                    intRowOut = intRowOut + 1
                End If
            Next
            MailGridO.DataSource = Nothing
            MailGridO.DataSource = MailTableFilteredO

        Catch ex As Exception
            ' If the active row has no ClientEmail cell, the parent row becomes active and the
            ' fill is retried from it. Any other exception is ignored.
            If ex.Message = "Key not found" & vbNewLine & "Parameter name: key" Then
                gridDoc.ActiveRow = gridDoc.ActiveRow.ParentRow
                lp_FillMailGrid()
            End If
        End Try
    End Sub

#End Region
#Region "Change Value Associated"

    ''' <summary>
    ''' Builds the folder to show from txtAutoFolder for top-level rows or txtAutoFolder2 for child
    ''' rows. Only child rows replace the project placeholders. Each entry is uppercased before
    ''' replacement, so placeholders match however they were typed, while the inserted values keep
    ''' their own case. Only the first entry is used afterwards.
    ''' </summary>
    Private Sub lp_ChangeDir()
        Dim strDirParts() As String
        Dim intEntry As Short
        Dim strDir As String ' Stores the Path only
        Dim CSI As ExplorerLib.CShItem

        Try
            If gridDoc.ActiveRow.ParentRow Is Nothing Then '  Checking if the selected row is a Parent or Child row
                strDir = txtAutoFolder.Text
            Else
                strDir = txtAutoFolder2.Text
            End If

            ' Line breaks become commas, so each line is one entry. For "A" CR LF CR LF "B": LF
            ' becomes a comma, CR is removed, giving "A,,B", and the collapse gives "A,B". The
            ' collapse is a single pass, so ",,," becomes ",," and still leaves an empty entry.
            strDir = strDir.Replace(Chr(10), ",")
            strDir = strDir.Replace(Chr(13), "")
            strDir = strDir.Replace(",,", ","c)

            strDirParts = strDir.Split(",".ToCharArray)

            For intEntry = 0 To strDirParts.Length - 1  '  Loops following statement for entries in strDirParts variable
                strDirParts(intEntry) = strDirParts(intEntry).ToUpper
                If gridDoc.ActiveRow.ParentRow Is Nothing Then
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{CLIENTNAME}", fs_ClientName)
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{CLIENTID}", fs_ClientID)
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{CLIENTCOMPANY}", fs_ClientCompany)
                Else
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{CLIENTNAME}", fs_ClientName)
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{CLIENTID}", fs_ClientID)
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{CLIENTCOMPANY}", fs_ClientCompany)

                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{PROJECTID}", fs_ProjectID)
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{PROJECTCODE}", fs_ProjectCode)
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{PROJECTNAME}", fs_ProjectName)
                    strDirParts(intEntry) = strDirParts(intEntry).Replace("{PROJECTMANAGER}", fs_ProjectManager)
                End If
            Next

            ' This drops the last part of the path: "C:\DOCS\ACME\X" gives
            ' "C:\DOCS\ACME". With kACFolders checked a second level goes, giving "C:\DOCS".
            strDirParts(0) = IO.Path.GetDirectoryName(strDirParts(0))
            If CType(TB.Tools.Item("kACFolders"), StateButtonTool).Checked = True Then
                strDirParts(0) = IO.Path.GetDirectoryName(strDirParts(0))
            End If
            ' For a bad path the CShItem constructor throws the "Invalid Path specified" message
            ' handled below.
            CSI = New ExplorerLib.CShItem(strDirParts(0).ToString)  ' Makes CShItem object for the path
            ' Back is disabled and the combo cleared on every directory change, so navigation
            ' history restarts from the new root.
            DocToolBar.Tools.Item("btnBack").SharedProps.Enabled = False
            cb1.Items.Clear()
            ' Only a folder becomes the root. Otherwise the tree keeps its previous root.
            If CSI.IsFolder Then
                Explorer1.RootItem = CSI
                If CSI.Path.ToString.Trim <> "" Then
                    ' The ViewMenu tool follows fbAllowOpenFiles, and its first ten items (indices
                    ' 0 to 9) are shown. The catch below hides the same ten, so ViewMenu needs at
                    ' least ten items.
                    DocToolBar.Tools.Item("ViewMenu").SharedProps.Enabled = fbAllowOpenFiles
                    ViewMenu.MenuItems(0).Visible = True
                    ViewMenu.MenuItems(1).Visible = True
                    ViewMenu.MenuItems(2).Visible = True
                    ViewMenu.MenuItems(3).Visible = True
                    ViewMenu.MenuItems(4).Visible = True
                    ViewMenu.MenuItems(5).Visible = True
                    ViewMenu.MenuItems(6).Visible = True
                    ViewMenu.MenuItems(7).Visible = True
                    ViewMenu.MenuItems(8).Visible = True
                    ViewMenu.MenuItems(9).Visible = True
                End If
            End If

        Catch ex As Exception
            ' Only the invalid-path message hides the menu. Other exceptions leave the menu state
            ' as it was.
            If ex.Message = "CShItem -- Invalid Path specified" Then
                DocToolBar.Tools.Item("ViewMenu").SharedProps.Enabled = False
                ViewMenu.MenuItems(0).Visible = False
                ViewMenu.MenuItems(1).Visible = False
                ViewMenu.MenuItems(2).Visible = False
                ViewMenu.MenuItems(3).Visible = False
                ViewMenu.MenuItems(4).Visible = False
                ViewMenu.MenuItems(5).Visible = False
                ViewMenu.MenuItems(6).Visible = False
                ViewMenu.MenuItems(7).Visible = False
                ViewMenu.MenuItems(8).Visible = False
                ViewMenu.MenuItems(9).Visible = False
            End If
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Any selection change ends label-edit mode, so an edit can only start from the rename tool.
    ''' </summary>
    Private Sub ExplorerView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExplorerView.SelectedIndexChanged
        ExplorerView.Refresh()
        ExplorerView.LabelEdit = False
    End Sub
    Private Sub ExplorerView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ExplorerView.AfterLabelEdit
        '   Description         : Renames the selected folder/file once the label edit
        '                         started by the rename menu is finished.
        Dim strFindValue As String
        Dim intFindResultIndex As Int16
        Dim intFindResultCount As Int16
        Dim intColonIndex As Integer
        Dim item As ExplorerLib.CShItem
        Dim i As Integer
        Dim strTemp As String

        item = CType(ExplorerView.SelectedItems(0).Tag, ExplorerLib.CShItem)
        ' An empty label cancels the edit, and so does a label of only spaces, checked inside the
        ' Try below.
        If e.Label = "" Then
            e.CancelEdit = True
        Else

            Try
                If e.Label.Trim & "" = "" Then
                    e.CancelEdit = True
                    Exit Sub
                End If

                strFindValue = e.Label

                'Checking for Duplication Entry....
                intFindResultCount = 0
                Dim index As Integer
                ' The new name is compared trimmed and case-insensitively with every listed name,
                ' including the item's own current name. Renaming "Report" to "REPORT" is
                ' therefore cancelled as a duplicate.
                For index = 0 To ExplorerView.Items.Count - 1
                    If ExplorerView.Items(index).Text.ToUpper.Trim = strFindValue.ToUpper.Trim Then
                        intFindResultIndex = index
                        intFindResultCount = intFindResultCount + 1
                        Exit For
                    End If
                Next
                intFindResultIndex = intFindResultIndex + 1
                If intFindResultCount >= 1 Then     ' If Duplication Occurs.
                    e.CancelEdit = True
                    Exit Sub
                End If

                'Code for check the characters not allowed in the filename
                'Checking for "/ \ : * ? " < > | "
                'Not allowed as File Name
                Dim arrCharacter(8) As String
                arrCharacter(0) = "/"
                arrCharacter(1) = "\"
                arrCharacter(2) = ":"
                arrCharacter(3) = "*"
                arrCharacter(4) = "<"
                arrCharacter(5) = ">"
                arrCharacter(6) = "|"
                arrCharacter(7) = """"
                arrCharacter(8) = "?"
                ' Any one of the nine characters in the label cancels the rename.
                For i = 0 To 8
                    intColonIndex = InStr(e.Label.ToString, arrCharacter(i))
                    If intColonIndex > 0 Then
                        e.CancelEdit = True
                        Exit Sub
                    End If
                Next

                ' A folder is moved to a sibling path named by the label. Its list row then gets a
                ' new CShItem Tag and the new text, so later handlers read the new path.
                If item.IsFolder Then
                    strFlushPath = item.Parent.Path.ToString()
                    Directory.Move(item.Path.ToString(), IO.Path.GetDirectoryName(item.Path.ToString) & "\" & e.Label)
                    ExplorerView.BeginUpdate()
                    Dim tempItem As New ExplorerLib.CShItem(item.Parent.Path.ToString() & "\" & e.Label)
                    ExplorerView.SelectedItems.Item(0).Tag = tempItem
                    ExplorerView.SelectedItems.Item(0).Text = e.Label
                    blnJustRenamed = True
                    ExplorerView.EndUpdate()
                Else
                    ' For a file, the label is the base name and the original extension is
                    ' appended. Renaming "C:\D\a.txt" with label "b" gives "C:\D\b.txt". Both
                    ' branches save the parent path and set blnJustRenamed for
                    ' ExplorerView_MouseDown.
                    strFlushPath = item.Parent.Path.ToString()
                    blnJustRenamed = True
                    strTemp = Path.GetExtension(item.Path.ToString)
                    File.Move(item.Path.ToString(), IO.Path.GetDirectoryName(item.Path.ToString) & "\" & e.Label & strTemp)
                End If


                ExplorerView.LabelEdit = False

                Exit Sub

            Catch ex As Exception
                ' Any failed move shows this generic message. The early Exit Sub paths are inside
                ' the Try, so Finally still turns off LabelEdit and repaints on every path through
                ' it.
                MessageBox.Show("Unknown Error Occured", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                ExplorerView.LabelEdit = False
                ExplorerView.Refresh()
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Deletes the folder recursively, returning False instead of throwing when the delete fails.
    ''' </summary>
    Public Function DeleteDirectory(ByVal FullPath As String) As Boolean
        Dim di As New DirectoryInfo(FullPath)

        Try
            di.Delete(True)
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' After a rename, the next mouse-down re-roots the tree at the saved parent path so the list
    ''' is rebuilt with the new name. The flag is then cleared so this happens only once per rename.
    ''' </summary>
    Private Sub ExplorerView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExplorerView.MouseDown
        If blnJustRenamed Then
            Dim flushItem As New ExplorerLib.CShItem(strFlushPath)
            SetUpComboBox(flushItem)
            If flushItem.IsFolder Then
                Explorer1.RootItem = flushItem
            End If
            blnJustRenamed = False
        End If
    End Sub


End Class
