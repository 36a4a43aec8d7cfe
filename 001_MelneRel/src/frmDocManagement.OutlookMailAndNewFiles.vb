' Drives the MailGridO mail grid, a small file-explorer pane and a scan that loads a client's
' Outlook mail into data tables. The grid is laid out once. A double click, or a click on a row's
' Body button, opens the selected mail in Outlook by the row's hidden EntryID. ShellNew value
' names from the registry become New-file menu items. The file and folder creators pick a name not
' yet shown in the explorer view, create the item and reload the view. fp_FillTableRow walks an
' Outlook folder tree recursively, filling received and sent tables; in cached mode it also
' appends new rows to text files and reads them back.
Imports Microsoft.Win32
Imports BQActivityWiz90
Imports BQClientWiz90
Imports BQInstrument90

Imports System.IO
Imports ExplorerLib

Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the grid binds its data and sets captions, order and widths. SerialNo, Address and
    ''' EntryID stay in the band but are hidden; lpDisplayMail still reads EntryID from the active
    ''' row. Every column named here must exist in the bound table.
    ''' </summary>
    Private Sub MailGridO_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles MailGridO.InitializeLayout
        Dim Band As Infragistics.Win.UltraWinGrid.UltraGridBand

        Band = MailGridO.DisplayLayout.Bands(0)

        Band.Columns("SerialNo").Header.Caption = "S#"
        Band.Columns("SerialNo").Header.VisiblePosition = 0
        Band.Columns("SerialNo").Width = 30
        Band.Columns("SerialNo").Hidden = True

        ' fp_FillTableRow stores a sent mail's To line in MailFrom, which is why this column is
        ' captioned "Mail To".
        Band.Columns("MailFrom").Header.Caption = "Mail To"
        Band.Columns("MailFrom").Header.VisiblePosition = 1
        Band.Columns("MailFrom").Width = 155

        Band.Columns("Subject").Header.Caption = "Subject"
        Band.Columns("Subject").Header.VisiblePosition = 2
        Band.Columns("Subject").Width = 210

        Band.Columns("DateOfMail").Header.Caption = "Date Of Mail"
        Band.Columns("DateOfMail").Header.VisiblePosition = 3
        Band.Columns("DateOfMail").Width = 150

        ' Body is a narrow button column rather than readable text. The full body stays in the row
        ' data.
        Band.Columns("Body").Header.Caption = "Body"
        Band.Columns("Body").Header.VisiblePosition = 5
        Band.Columns("Body").Width = 50
        Band.Columns("Address").Hidden = True

        Band.Columns("Attachement").Header.Caption = "Attachment"
        Band.Columns("EntryID").Hidden = True


        Band = Nothing
        ' Rows are read-only and selected whole, one at a time, so ActiveRow is the single mail
        ' the open handlers act on.
        With MailGridO.DisplayLayout.Override
            .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .RowSelectors = Infragistics.Win.DefaultableBoolean.True
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Show

        End With

        ' Every Body cell always shows a button with ImageList1's first image. A click raises
        ' ClickCellButton instead of editing the cell.
        With MailGridO.DisplayLayout.Bands(0).Columns("Body")
            .CellButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
            .CellButtonAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
            .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            .ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .CellButtonAppearance.Image = ImageList1.Images(0)
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Both checks stop the handler on an empty grid or when no row is active. The sender is passed
    ''' on because lpDisplayMail picks the grid by its Name.
    ''' </summary>
    Private Sub MailGridO_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MailGridO.DoubleClick
        If MailGridO.Rows.Count > 0 Then
            If Not (MailGridO.ActiveRow Is Nothing) Then
                lpDisplayMail(sender)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Passes the grid itself, so lpDisplayMail's Name test matches "MailGridO".
    ''' </summary>
    Private Sub MailGridO_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles MailGridO.ClickCellButton

        If MailGridO.Rows.Count > 0 Then
            If Not (MailGridO.ActiveRow Is Nothing) Then
                lpDisplayMail(MailGridO)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When checked, all columns stretch to the grid width. When unchecked, columns return to fixed
    ''' widths.
    ''' </summary>
    Private Sub chkAFCMailO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAFCMailO.CheckedChanged
        If chkAFCMailO.Checked Then
            MailGridO.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            MailGridO.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Fills a submenu with value names under the current user's ShellNew key. Each item is wired
    ''' to lp_CreateFile, which reads the same key back using the clicked item's text.
    ''' </summary>
    Private Sub lp_newFileList()
        Try
            ' If the key is missing, OpenSubKey returns Nothing and the chained call throws. The
            ' empty Catch then leaves the menu unchanged. The names are kept in a form field.
            NewFileListTypes = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Discardable\PostSetup\ShellNew", True).GetValueNames()

            ' The loop stops at Length - 4, so the last three value names get no item. With 10
            ' names, indices 0 to 6 are added. With fewer than four names, nothing is added.
            For x As Integer = 0 To NewFileListTypes.Length - 4
                ' The submenu is found by the fixed index 9, so the target depends on ViewMenu's
                ' item order.
                ViewMenu.MenuItems(9).MenuItems.Add(NewFileListTypes(x).ToString(), New EventHandler(AddressOf lp_CreateFile))
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates an empty file of the chosen type in the current folder. sender.Text is late-bound,
    ''' so the sender must be a menu item whose text is a ShellNew value name.
    ''' </summary>
    Private Sub lp_CreateFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        If fbAllowCreate = False Then
            MessageBox.Show("You need a higher level of permissions to create folders/files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim bln As Boolean
        Dim intREturn As Short
        Try
            ' A missing value name or a value that is not a byte array makes this line fail. The
            ' Catch then shows the error and no file is created.
            Dim strFileType As Byte() = CType(Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Discardable\PostSetup\ShellNew", True).GetValue(sender.Text), Byte())
            Dim strNewFileName As String = "New "
            Dim strOldFileName As String
            'Allow three letter extension
            For i As Integer = 0 To strFileType.Length - 1
                ' Each nonzero byte becomes one character, so zero bytes are dropped. The name is
                ' "New " followed by the remaining characters.
                If strFileType(i) > 0 Then
                    strNewFileName += Chr(strFileType(i))
                End If
            Next

            ' By default the file goes into the folder of the current shell item. A non-empty
            ' strEmptyDirPath overrides that folder and also triggers the folder switch after the
            ' Try.
            Dim strNewPath As String = IO.Path.GetDirectoryName(g_item.Path)
            If strEmptyDirPath <> "" Then
                strNewPath = strEmptyDirPath
            End If

            intREturn = 1
            strOldFileName = strNewFileName

            ' Tries names until one is free. A clash is a case-insensitive match between an
            ' explorer item's text and the name without its extension. With "New A.ext", a clash
            ' gives "New A(1).ext". A second clash resets to the original name and gives "New
            ' A(2).ext", not "New A(1)(2).ext".
            Do
                bln = False
                For i As Integer = 0 To ExplorerView.Items.Count - 1
                    ' If the name has no dot, LastIndexOf returns -1 and Substring throws. The
                    ' Catch shows the message and nothing is created.
                    If ExplorerView.Items(i).Text.ToUpper = strNewFileName.Substring(0, strNewFileName.LastIndexOf(".")).ToUpper Then
                        bln = True
                        strNewFileName = strOldFileName
                        Exit For
                    Else
                        bln = False
                    End If
                Next
                If bln = False Then
                    Dim f As System.IO.FileStream

                    ' The stream is closed at once, so the new file keeps no open handle.
                    f = System.IO.File.Create(strNewPath & "\" & strNewFileName)

                    f.Close()

                    ' Clearing the list and resetting Explorer1's root to the parent of the
                    ' current item makes the view reload and show the new file.
                    ExplorerView.Items.Clear()
                    Dim g_ShellItem As New CShItem(g_item.Parent.Path)
                    Explorer1.RootItem = g_ShellItem
                    strFlushPath = g_ShellItem.Path.ToString
                    blnJustRenamed = True
                    ExplorerView.Refresh()
                    Exit Do
                Else
                    ' Removing the base name leaves the dot and extension, so the counter is
                    ' inserted between the base and the extension.
                    Dim strEx As String = Replace(strNewFileName, strNewFileName.Substring(0, strNewFileName.LastIndexOf(".")), "", 1, , CompareMethod.Binary)
                    strNewFileName = strNewFileName.Substring(0, strNewFileName.LastIndexOf("."))
                    strNewFileName = strNewFileName & "(" & intREturn & ")" & strEx
                    intREturn = intREturn + 1
                End If
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' The override folder is used for one create only. The field is cleared, and the explorer
        ' then moves into that folder.
        If strEmptyDirPath <> "" Then
            Dim g_ShellItem As New CShItem(strEmptyDirPath)
            strEmptyDirPath = ""
            lp_ChangeDir()
            SetUpComboBox(g_ShellItem)
            If g_ShellItem.IsFolder = True Then
                Explorer1.RootItem = g_ShellItem
            End If
        End If
    End Sub


    Private Sub mnuViewLargeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLargeIcons.Click
        ExplorerView.View = View.LargeIcon

    End Sub

    Private Sub mnuViewSmallIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewSmallIcons.Click
        ExplorerView.View = View.SmallIcon

    End Sub

    Private Sub mnuViewList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewList.Click
        ExplorerView.View = View.List

    End Sub

    Private Sub mnuViewDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewDetails.Click
        ExplorerView.View = View.Details
    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        ExplorerView.Refresh()
    End Sub

    Private Sub mnuFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFolder.Click
        lp_CreateFolder()
    End Sub

    ''' <summary>
    ''' Uses the same naming loop as lp_CreateFile, but for a folder: "New Folder", then "New Folder
    ''' (1)", "New Folder (2)" and so on. Each name is compared case-insensitively with the explorer
    ''' items' text. The Catch is empty, so a failed create shows nothing.
    ''' </summary>
    Private Sub lp_CreateFolder()
        If fbAllowCreate = False Then
            MessageBox.Show("You need a higher level of permissions to create folders/files...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim bln As Boolean
        Dim intREturn As Short
        Dim strNewFoldername As String
        Try
            Dim strNewPath As String = IO.Path.GetDirectoryName(g_item.Path)
            If strEmptyDirPath <> "" Then
                strNewPath = strEmptyDirPath
            End If

            intREturn = 1
            strNewFoldername = "New Folder"

            Do
                bln = False
                For i As Integer = 0 To ExplorerView.Items.Count - 1
                    If ExplorerView.Items(i).Text.ToUpper = strNewFoldername.ToUpper Then
                        bln = True
                        Exit For
                    Else
                        bln = False
                    End If
                Next
                If bln = False Then
                    Dim f As System.IO.DirectoryInfo

                    ' CreateDirectory does not throw if the directory already exists on disk, even
                    ' when the view did not list it.
                    f = System.IO.Directory.CreateDirectory(strNewPath & "\" & strNewFoldername)

                    f = Nothing

                    ExplorerView.Items.Clear()
                    Dim g_ShellItem As New CShItem(g_item.Parent.Path)
                    Explorer1.RootItem = g_ShellItem
                    ExplorerView.Refresh()
                    Exit Do
                Else
                    strNewFoldername = "New Folder (" & intREturn & ")"
                    intREturn = intREturn + 1
                End If
            Loop
        Catch ex As Exception

        End Try
        ' Clears strEmptyDirPath and moves the explorer into that folder, as lp_CreateFile does.
        If strEmptyDirPath <> "" Then
            Dim g_ShellItem As New CShItem(strEmptyDirPath)
            strEmptyDirPath = ""
            lp_ChangeDir()
            SetUpComboBox(g_ShellItem)
            If g_ShellItem.IsFolder Then
                Explorer1.RootItem = g_ShellItem
            End If
        End If

    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. kSearch and kGo both run the ID search, kSendTo does
    ''' nothing, and unlisted keys are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim sKey As String = e.Tool.Key
        Select Case sKey
            Case "kHelp"
                cmdHelp_Click()
            Case "kCreate"
                cmdCreate_Click()
            Case "kViewEmail"
                cmdReadMail_Click()
            Case "kClose"
                Me.Close()
            Case "kSearch"
                txtIDSearch_Validating()
            Case "kSendTo"

            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged()
            Case "kFilters"
                chkFilterStatus_MouseUp()
            Case "kGo"
                txtIDSearch_Validating()
            Case "kACFolders"
                chkAllClients_MouseUp()
        End Select
    End Sub

    ''' <summary>
    ''' Each time a different gridDoc row becomes active, the form's data variables are reloaded
    ''' from it.
    ''' </summary>
    Private Sub gridDoc_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridDoc.AfterRowActivate
        fp_FillDataVariables()
    End Sub

    ''' <summary>
    ''' Creates a new Outlook.Application on each call. It fetches the mail by the EntryID in the
    ''' hidden cell of the named grid's active row. Any failure, such as an ID that no longer
    ''' resolves, is caught without a message.
    ''' </summary>
    Private Sub lpDisplayMail(ByVal sender As Object)
        Dim omail As Outlook.MailItem
        Dim objapp As New Outlook.Application
        Dim ns As Outlook.NameSpace = objapp.GetNamespace("MAPI")

        Try
            If sender.Name = "MailGrid" Then
                omail = ns.GetItemFromID(MailGrid.ActiveRow.Cells("EntryID").Text)
            ElseIf sender.Name = "MailGridO" Then
                omail = ns.GetItemFromID(MailGridO.ActiveRow.Cells("EntryID").Text)
            End If

            omail.Display()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads received mail matching FilterString into Mailtable. Sent mail matching FilterStringOut
    ''' with a recipient from ClientEmailAddress goes into OutMailTable. Both run for objFolder and,
    ''' recursively, its mail subfolders. The tables are filled in place and must already have the
    ''' columns used below. ClientEmailAddress may separate addresses with commas or semicolons.
    ''' </summary>
    Private Sub fp_FillTableRow(ByVal objFolder As Outlook.MAPIFolder, ByRef Mailtable As DataTable, ByRef OutMailTable As DataTable, ByRef objNS As Outlook._NameSpace, ByVal FilterString As String, ByVal FilterStringOut As String, ByVal ClientEmailAddress As String)
        Dim iCount As Integer
        Dim oMail As Outlook.MailItem
        Dim j As Integer
        Dim foldertotal As Integer
        Dim cellValue As Object
        Dim row As DataRow
        Dim FolderStringToRead As String
        Dim FolderIDArray() As String

        ' An unset LOCAL_CACHE_MAIL counts as True. In that mode, mails already in a table are
        ' skipped, and each new row is also appended to a text file.
        Dim CachedMailSetting As Object = GetRegistrySettings.gf_GetSettings("frmDocManagement", "LOCAL_CACHE_MAIL")
        If CachedMailSetting = "" Then CachedMailSetting = True

        ClientEmailAddress = ClientEmailAddress.ToLower
        Dim objFolderMails As Outlook._Items = objFolder.Items
        Dim strFilterMailFolderCollectionAll As String

        ' OL_Folders_to_Read holds comma-separated folder EntryIDs, and sorting is what makes
        ' BinarySearch valid. A folder not in the list skips its own mail and goes straight to its
        ' subfolders, which are checked against the same list. An empty setting leaves
        ' FolderIDArray as Nothing, so every folder is read.
        FolderStringToRead = GetRegistrySettings.gf_GetSettings("DM", "OL_Folders_to_Read")
        If FolderStringToRead = "" Then
        Else
            FolderIDArray = FolderStringToRead.Split(",")
            Array.Sort(FolderIDArray)
            If Array.BinarySearch(FolderIDArray, objFolder.EntryID) < 0 Then
                GoTo jumpHereToCheck
            End If
        End If

        Dim intColCount As Integer = Mailtable.Columns.Count
        cellValue = System.DBNull.Value

        ' Opened in append mode, so lines build up across folders and calls. The file lives in the
        ' application's startup folder.
        Dim SR As New StreamWriter(Application.StartupPath + "\OutLookIn.txt", True, System.Text.Encoding.Default)
        ' Needs an active gridDoc row, whose ClientID starts each file line.
        Dim strClientID As String = gridDoc.ActiveRow.Cells("ClientID").Value
        '==========================
        '==========================
        '==                      ==
        '== Deal with Inbox Mail ==
        '==                      ==
        '==========================
        '==========================
        Dim objMailCollection As Outlook._Items
        Try
            strFilterMailFolderCollectionAll = FilterString
            ' Restrict applies Outlook's filter syntax. A filter Outlook rejects throws here, and
            ' the outer Catch skips the whole received section for this folder.
            objMailCollection = objFolderMails.Restrict(strFilterMailFolderCollectionAll)
            foldertotal = objMailCollection.Count
            msgForm.DefInstance.pbconv.Maximum = foldertotal + 1
            msgForm.DefInstance.pbconv.Value = 0
            msgForm.DefInstance.Text1.Text = "Reading Folder " & objFolder.Name
            ' Outlook item collections are 1-based, so the loop runs from 1 to Count. The progress
            ' bar is sized to Count + 1 and stepped once per item.
            For iCount = 1 To foldertotal
                ' This Try wraps one item at a time. An item that cannot be read as a mail item is
                ' skipped, and the loop goes on.
                Try
                    With msgForm.DefInstance
                        .pbconv.Value = .pbconv.Value + 1
                        .txtProg.Text = iCount & "/" & foldertotal

                    End With
                    oMail = objMailCollection.Item(iCount)
                    If CachedMailSetting = True Then
                        ' The EntryID lookup runs before any add. A match jumps past both the new
                        ' row and its file line.
                        Dim roF As DataRow() = Mailtable.Select("EntryID = '" & oMail.EntryID & "'")
                        If roF.GetUpperBound(0) >= 0 Then
                            GoTo jumpHere
                        End If
                        row = Mailtable.NewRow
                        ' SerialNo is the item's position in this folder's filtered collection, so
                        ' it repeats across folders.
                        row.Item("SerialNo") = iCount
                        row.Item("MailFrom") = oMail.SenderName
                        row.Item("DateOfMail") = oMail.ReceivedTime.ToString

                        row.Item("Subject") = oMail.Subject & ""
                        ' Attachement holds 0 or 1, not the number of attachments.
                        If oMail.Attachments.Count = 0 Then
                            row.Item("Attachement") = 0
                        Else
                            'Set attachment value to 1 if there is at least 1 attachment
                            row.Item("Attachement") = 1
                        End If
                        row.Item("Body") = vbCrLf & oMail.Body
                        row.Item("Address") = CObj(oMail).SenderEmailAddress
                        row.Item("EntryID") = oMail.EntryID
                        Mailtable.Rows.Add(row)
                        ' Each line holds the client ID, then each non-null column value in column
                        ' order, then the folder EntryID. Every field is followed by "~",
                        ' Keys.Attn and "~". Null columns are left out, so field positions shift
                        ' when a column is null.
                        SR.Write(strClientID & "~" & Keys.Attn & "~")
                        For column As Integer = 0 To intColCount - 1
                            If Not Convert.IsDBNull(row(column)) Then
                                SR.Write(row(column) & "~" & Keys.Attn & "~")
                            End If
                        Next

                        SR.Write(objFolder.EntryID & "~" & Keys.Attn & "~")
                        SR.Write(SR.NewLine)
jumpHere:
                    Else
                        ' Without caching, every matching mail is added. There is no duplicate
                        ' check and no file line.
                        row = Mailtable.NewRow
                        row.Item("SerialNo") = iCount
                        row.Item("MailFrom") = oMail.SenderName
                        row.Item("DateOfMail") = oMail.ReceivedTime.ToString

                        row.Item("Subject") = oMail.Subject & ""
                        If oMail.Attachments.Count = 0 Then
                            row.Item("Attachement") = 0
                        Else
                            'Set attachment value to 1 if there is at least 1 attachment
                            row.Item("Attachement") = 1
                        End If
                        row.Item("Body") = vbCrLf & oMail.Body
                        row.Item("Address") = CObj(oMail).SenderEmailAddress
                        row.Item("EntryID") = oMail.EntryID
                        Mailtable.Rows.Add(row)
                    End If

                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            oMail = Nothing
        End Try
        SR.Close()
        ' The file is read back only after Close, which flushes everything written to it.
        If CachedMailSetting = True Then
            fp_ReadTextFileIN()
        End If

        '==========================
        '==========================
        '==                      ==
        '== Deal with Sent Mail  ==
        '==                      ==
        '==========================
        '==========================
        intColCount = MailTableO.Columns.Count

        Dim ST As New StreamWriter(Application.StartupPath + "\OutLookOut.txt", True, System.Text.Encoding.Default)
        Dim objMailCollectionOUT As Outlook._Items
        Try
            Dim strFilterMailFolderCollectionAllOUT As String

            strFilterMailFolderCollectionAllOUT = FilterStringOut

            ' An empty FilterStringOut skips sent mail for this folder. Otherwise the same
            ' folder's items are filtered again, so sent mail is found in whichever folders the
            ' walk reads.
            If strFilterMailFolderCollectionAllOUT <> "" Then
                objMailCollectionOUT = objFolderMails.Restrict(strFilterMailFolderCollectionAllOUT)
                foldertotal = objMailCollectionOUT.Count
                msgForm.DefInstance.pbconv.Maximum = foldertotal + 1
                msgForm.DefInstance.pbconv.Value = 0
                msgForm.DefInstance.Text1.Text = "Reading Folder " & objFolder.Name
                For iCount = 1 To foldertotal
                    Try
                        With msgForm.DefInstance
                            .pbconv.Value = .pbconv.Value + 1
                            .txtProg.Text = iCount & "/" & foldertotal
                        End With
                        oMail = objMailCollectionOUT.Item(iCount)

                        For j = 1 To oMail.Recipients.Count
                            Dim strAddress As String
                            Dim strAddresAr() As String
                            Dim z As Integer
                            Dim addMatch As Boolean
                            addMatch = False
                            ' Turning semicolons into commas lets either separator split the list.
                            ' Repeating it on every pass changes nothing after the first.
                            ClientEmailAddress = ClientEmailAddress.Replace(";", ",")
                            strAddress = ClientEmailAddress
                            strAddresAr = strAddress.Split(",")

                            If strAddresAr.Length > 0 Then
                                For z = 0 To strAddresAr.Length - 1
                                    If strAddresAr(z).Length > 0 Then
                                        If oMail.Recipients.Item(j).Address.ToLower.IndexOf(strAddresAr(z)) >= 0 Then
                                            addMatch = True
                                            Exit For
                                        End If
                                    End If
                                Next

                            Else
                                addMatch = False
                            End If

                            ' MailFrom stores the whole To line. Address always takes the first
                            ' recipient, whichever one matched.
                            If addMatch = True Then
                                If CachedMailSetting = True Then
                                    Dim roF1() As DataRow

                                    ' The lookup runs before the new row is added, so roF1 holds
                                    ' only earlier rows with this EntryID. A mail with an earlier
                                    ' match is skipped, so neither the row nor the file line is
                                    ' added again.
                                    roF1 = OutMailTable.Select("EntryID = '" & oMail.EntryID & "'")
                                    If roF1.GetUpperBound(0) >= 0 Then
                                        GoTo jumpHerefirstOUT
                                    End If

                                    row = OutMailTable.NewRow
                                    row.Item("SerialNo") = iCount
                                    row.Item("MailFrom") = oMail.To.Trim
                                    row.Item("DateOfMail") = oMail.SentOn.ToString

                                    row.Item("Subject") = oMail.Subject & ""
                                    If oMail.Attachments.Count = 0 Then
                                        row.Item("Attachement") = 0
                                    Else
                                        row.Item("Attachement") = 1
                                    End If
                                    row.Item("Body") = vbCrLf & oMail.Body
                                    row.Item("Address") = oMail.Recipients.Item(1).Address
                                    row.Item("EntryID") = oMail.EntryID
                                    OutMailTable.Rows.Add(row)
                                    ' Lines in OutLookOut.txt use the same layout as
                                    ' OutLookIn.txt: client ID, non-null columns, then folder
                                    ' EntryID.
                                    ST.Write(strClientID & "~" & Keys.Attn & "~")
                                    For column As Integer = 0 To intColCount - 1
                                        If Not Convert.IsDBNull(row(column)) Then
                                            ST.Write(row(column) & "~" & Keys.Attn & "~")
                                        End If
                                    Next

                                    ST.Write(objFolder.EntryID & "~" & Keys.Attn & "~")
                                    ST.Write(SR.NewLine)
jumpHerefirstOUT:
                                Else
                                    row = OutMailTable.NewRow
                                    row.Item("SerialNo") = iCount
                                    row.Item("MailFrom") = oMail.To.Trim
                                    row.Item("DateOfMail") = oMail.SentOn.ToString

                                    row.Item("Subject") = oMail.Subject & ""
                                    If oMail.Attachments.Count = 0 Then
                                        row.Item("Attachement") = 0
                                    Else
                                        row.Item("Attachement") = 1
                                    End If
                                    row.Item("Body") = vbCrLf & oMail.Body
                                    row.Item("Address") = oMail.Recipients.Item(1).Address
                                    row.Item("EntryID") = oMail.EntryID
                                    OutMailTable.Rows.Add(row)
                                End If

                                ' Leaving the recipient loop after the first match keeps each sent
                                ' mail to one row.
                                Exit For
                            End If

                        Next

                    Catch ex As Exception
                        oMail = Nothing
                    End Try
                Next
            End If


        Catch ex As Exception
            ' Unlike the received section, an error outside the per-item Try goes to
            ' gp_ExceptionHandler.
            gp_ExceptionHandler(ex, False, True)
        End Try
        ST.Close()

jumpHereToCheck:
        ' Recurses into subfolders whose default item type is mail. Each subfolder is fetched
        ' through the namespace by its EntryID and has its own empty Catch, so one failing
        ' subfolder does not stop the others.
        If objFolder.Folders.Count > 0 Then
            Dim aFolder As Outlook.MAPIFolder
            For i As Integer = 1 To objFolder.Folders.Count
                Try
                    aFolder = objNS.GetFolderFromID(objFolder.Folders.Item(i).EntryID)
                    If aFolder.DefaultItemType = Outlook.OlItemType.olMailItem Then
                        If FolderIDArray IsNot Nothing AndAlso Array.BinarySearch(FolderIDArray, aFolder.EntryID) < 0 Then
                            Continue For
                        End If
                        ' Each level reads the registry settings again and appends to the text
                        ' files again, with the same tables, filters and addresses.
                        Call fp_FillTableRow(aFolder, Mailtable, OutMailTable, objNS, FilterString, FilterStringOut, ClientEmailAddress)
                    End If
                Catch ex As Exception

                End Try
            Next
        End If
        objFolderMails = Nothing
        objMailCollection = Nothing
        objMailCollectionOUT = Nothing
    End Sub

End Class
