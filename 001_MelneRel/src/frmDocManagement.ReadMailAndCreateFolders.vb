' Saves the form's layout, grid, filter and mail settings to the registry when it closes, reads
' Outlook mail into two tables for the selected client, and creates folders from text templates
' for the selected client and project rows. The mail read builds two sender filters, one from the
' active row's client addresses and one from txtFromAddress. It hands every top-level mail folder
' to fp_FillTableRow, which fills MailTable and MailTableO; these are then bound to MailGrid and
' MailGridO. Folder creation sets the fs_Project values that come before each fp_MakeFolderName
' call, and saves the templates under the same keys the close handler writes.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports System.Runtime.InteropServices
Imports System.io
Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each save puts the key path in VarT and then copies VarT back into Me.Name, so Me.Name,
    ''' which keys every later save, equals whatever VarT holds after the call.
    ''' </summary>
    Private Sub frmDocManagement_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo Err_Renamed
        Dim VarR, VarT As String
        ' A minimized form is restored first, so the bounds saved with State "0" are normal-window
        ' bounds and not minimized ones.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then
            VarR = "BQ90"
            VarT = Me.Name
            Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "Top", Me.Top)
            Me.Name = VarT
            VarR = "BQ90"
            VarT = Me.Name
            Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "Height", Me.Height)
            Me.Name = VarT
            VarR = "BQ90"
            VarT = Me.Name
            Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "Width", Me.Width)
            Me.Name = VarT
            VarR = "BQ90"
            VarT = Me.Name
            Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "Left", Me.Left)
            Me.Name = VarT
            VarR = "BQ90"
            VarT = Me.Name
            Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "State", "0")
            Me.Name = VarT
        ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            VarR = "BQ90"
            VarT = Me.Name
            Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "State", "2")
            Me.Name = VarT
        End If
        ' Save grid sort order
        Call SaveGridSort(gridDoc, Me.Name, "RECORDSORTCL", "RECORDSOURCECL", "")
        Call SaveGridSort(gridClientID, Me.Name, "RECORDSORTCLID", "RECORDSOURCECLID", "")
        Call SaveGridSort(gridCG, Me.Name, "RECORDSORTCG", "RECORDSOURCECG", "")
        'save AutoFit
        VarR = "BQ90"
        VarT = Me.Name
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "AFC", CType(TB.Tools.Item("kAutoFit"), StateButtonTool).Checked)
        Me.Name = VarT
        ' These are the same keys cmdCreate_Click writes after creating folders, so the templates
        ' survive whether or not folders were made.
        Call ff_WriteSettings(Me.Name, "ClientAutoFolder", txtAutoFolder.Text.Trim)
        Call ff_WriteSettings(Me.Name, "ProjectAutoFolder", txtAutoFolder2.Text.Trim)
        ' Widths and positions are saved for band 0 of gridDoc only, using that band's column
        ' count.
        Call GetRegistrySettings.gp_RegistrySetColWidths(Me, gridDoc, gridDoc.DisplayLayout.Bands(0).Columns.Count)
        Call GetRegistrySettings.gp_RegistrySetColPos(Me, gridDoc, gridDoc.DisplayLayout.Bands(0).Columns.Count)
        Call GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridDoc)
        Call gp_SaveFilterSettings(Me.Name, chkClient, gridClientID)
        Call gp_SaveFilterSettings(Me.Name, chkGroup, gridCG)
        Call gp_SaveFilterSettings(Me.Name, chkState, gridState)
        Call gp_SaveFilterSettings(Me.Name, chkZip, gridZip)
        Call gp_SaveFilterSettings(Me.Name, chkCity, gridCity)
        ' Filter check states and the two client-since dates go under a "Filters" subkey of the
        ' form's key; VarT is not copied back here, so Me.Name is left as it is.
        VarR = "BQ90"
        VarT = Me.Name & "\" & "Filters"
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "chkActiveOnly", chkActiveOnly.CheckState)
        VarR = "BQ90"
        VarT = Me.Name & "\" & "Filters"
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "chkClientSince", chkClientSince.CheckState)
        VarR = "BQ90"
        VarT = Me.Name & "\" & "Filters"
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "dateClientSince", dateClientSince.Value)
        VarR = "BQ90"
        VarT = Me.Name & "\" & "Filters"
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "dateClientSince2", dateClientSince2.Value)
        'save AutoFit
        VarR = "BQ90"
        VarT = Me.Name
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "AFCFilter", CType(tbfilterSet.Tools.Item("kAutofit"), StateButtonTool).Checked)
        Me.Name = VarT
        'save Auto Fit Mail
        VarR = "BQ90"
        VarT = Me.Name
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "AFCMail", chkAFCMail.CheckState)
        Me.Name = VarT
        'save Auto Fit Mail
        VarR = "BQ90"
        VarT = Me.Name
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "AFCMailO", chkAFCMailO.CheckState)
        Me.Name = VarT
        'save All Folders
        VarR = "BQ90"
        VarT = Me.Name
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "AllFolders", CType(TB.Tools.Item("kACFolders"), StateButtonTool).Checked)
        Me.Name = VarT
        VarR = "BQ90"
        VarT = Me.Name
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "FromAddress", txtFromAddress.Text)
        Me.Name = VarT
        ' Saving the DocView
        VarR = "BQ90"
        VarT = Me.Name
        Call GetRegistrySettings.gf_SaveRegSetting(VarR, VarT, "DocView", ExplorerView.View)
        Me.Name = VarT
        ' The data objects and mail tables are released only after every setting is saved, since
        ' some saves read controls bound to them.
        dsClient = Nothing
        OleDbDataAdapter1 = Nothing
        OleDbSelectCommand1 = Nothing
        MailTable = Nothing
        MailTableFiltered = Nothing
        MailTableO = Nothing
        MailTableFilteredO = Nothing
        System.Windows.Forms.Application.DoEvents()
        Call gp_ResetStatusbar()
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
        Exit Sub
' Err's number and text are copied before On Error Resume Next, because that statement clears Err.
' The data objects are still released, and the handler only reports when there was a real error
' number.
Err_Renamed:
        ' If an error occurred, display it and exit.
        Dim errNumber As Integer = Err.Number
        Dim errDescription As String = Err.Description
        On Error Resume Next
        dsClient = Nothing
        OleDbDataAdapter1 = Nothing
        OleDbSelectCommand1 = Nothing
        If errNumber = 0 Then Exit Sub
        Call gp_ErrHandler(errNumber, errDescription, "frmDocManagement_Closed", False, True)
    End Sub
    Private Sub chkActiveOnly_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkActiveOnly.MouseUp
        ' Both checkbox handlers set fi_ComboChange to -1 before calling fp_Groupings with the
        ' clicked box.
        fi_ComboChange = -1
        Call fp_Groupings(chkActiveOnly, -1, False)
    End Sub
    Private Sub chkClientSince_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkClientSince.MouseUp
        fi_ComboChange = -1
        Call fp_Groupings(chkClientSince, -1, False)
    End Sub
    Private Sub cmdHelp_Click()
        On Error Resume Next
        Call gp_ShowHelp(47, Me)
    End Sub
    ''' <summary>
    ''' Resets blnMailChecked, builds the Outlook sender filters, scans mail folders and binds the
    ''' results. The outer Try only sees failures from creating the first Outlook.Application or
    ''' from DoEvents, because the inner Catch takes every Exception after that.
    ''' </summary>
    Sub cmdReadMail_Click()
        Dim strFilter As String
        Dim strFilterO As String
        Dim fsFolder As Outlook.MAPIFolder
        Dim fsItems As Outlook._Items
        Dim fsNameSpace As Outlook._NameSpace
        Dim oOutlook As Outlook.Application
        Dim ioMail As Outlook.MailItem
        Dim i As Integer

        Dim strClientEmail As String
        Dim ClientCtr As Integer
        Dim Clients() As String
        Dim FromAddress() As String
        Dim FromCtr As Integer
        Dim FromEmail As String

        blnMailChecked = False
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            oOutlook = New Outlook.Application

            System.Windows.Forms.Application.DoEvents()
            Try
                Dim oOutlook2 As Outlook._Application
                oOutlook2 = New Outlook.Application
                fsNameSpace = oOutlook2.Session

                strClientEmail = gridDoc.ActiveRow.Cells("ClientEmail").Value.ToString.Trim
                If strClientEmail <> "" Then
                    strClientEmail = strClientEmail.Replace(";", ",")
                    Clients = strClientEmail.Split(CChar(","))
                    If Clients.Length > 0 Then
                        For ClientCtr = 0 To Clients.Length - 1
                            If strFilter = "" Then
                                strFilter = "[SenderEmailAddress] = '" & Clients(ClientCtr).Trim & "'"
                            Else
                                strFilter = strFilter & " Or " & "[SenderEmailAddress] = '" & Clients(ClientCtr).Trim & "'"
                            End If
                        Next
                    Else
                        strFilter = ""
                    End If
                Else
                    strFilter = ""
                    MessageBox.Show("There is no e-mail address avaliable for the selected " & gs_Client_CusLabels(0), "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    ' This Exit Sub leaves from inside the inner Try, so its Finally still runs:
                    ' the mail controls are re-enabled and the cursor is reset.
                    Exit Sub
                End If
                If txtFromAddress.Text = "" Then
                    strFilterO = ""
                Else
                    FromEmail = txtFromAddress.Text.Trim
                    FromEmail = FromEmail.Replace(",", ";")
                    FromAddress = FromEmail.Split(CChar(";"))
                    If FromAddress.Length > 0 Then
                        For FromCtr = 0 To FromAddress.Length - 1
                            If strFilterO = "" Then
                                strFilterO = "[SenderEmailAddress] = '" & FromAddress(FromCtr) & "'"
                            Else
                                strFilterO = strFilterO & " Or " & "[SenderEmailAddress] = '" & FromAddress(FromCtr) & "'"
                            End If
                        Next
                    Else
                        strFilterO = ""
                    End If
                End If

                ' The progress form with its Cancel button is shown before the scan; the cancel
                ' button sets gb_CancelPressed, which the loop checks.
                msgForm.DefInstance.Show()
                With msgForm.DefInstance
                    .pbProg.Visible = False
                    .Pnl2.Visible = True
                    .cmdCancel.BringToFront()
                    .Text2.Visible = True
                    .txtProg.Visible = True
                    .Text1.Text = "Reading Mail Folders"
                    .Show()
                    Me.Refresh()
                End With
                ' The loop walks the session's top-level folders through Outlook's 1-based
                ' collection and fetches each one again by EntryID. Only folders whose default
                ' item type is mail go to fp_FillTableRow with both filters. The cancel flag is
                ' cleared before leaving, so the next scan does not stop at once.
                For i = 1 To fsNameSpace.Folders.Count
                    fsFolder = fsNameSpace.GetFolderFromID(fsNameSpace.Folders.Item(i).EntryID)
                    If fsFolder.DefaultItemType = Outlook.OlItemType.olMailItem Then
                        Call fp_FillTableRow(fsFolder, MailTable, MailTableO, fsNameSpace, strFilter, strFilterO, strClientEmail)
                        If gb_CancelPressed = True Then
                            gb_CancelPressed = False
                            Exit For
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Next i
                msgForm.DefInstance.Close()
                ' The message appears only when both tables are empty; the grids are still rebound
                ' below.
                If MailTable.Rows.Count < 1 AndAlso MailTableO.Rows.Count < 1 Then
                    MessageBox.Show("There are no e-mails messages avaliable for the selected " & gs_Client_CusLabels(0), "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
                ' Setting DataSource to Nothing first makes the grid rebind to the table even when
                ' the same table object is assigned again.
                MailGrid.DataSource = Nothing
                MailGrid.DataSource = MailTable

                MailGridO.DataSource = Nothing
                MailGridO.DataSource = MailTableO
                Cursor.Current = System.Windows.Forms.Cursors.Default
                ' blnMailChecked becomes True only after a scan reaches this point; it was set
                ' False at the start, so any failure or early exit leaves it False.
                blnMailChecked = True


                oOutlook2 = Nothing
                fsNameSpace = Nothing
                fsFolder = Nothing
                fsItems = Nothing
                ioMail = Nothing
            Catch ex As Exception
                ' Only an exception whose message is exactly "Operation aborted" gets the
                ' explanatory message; the progress form is closed either way.
                If ex.Message = "Operation aborted" Then
                    MessageBox.Show("To view the mail you have to click the 'Yes' button and set required options in previous dialog", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
                If frmMain.DefInstance.IsLoaded("msgForm", False) = True Then
                    msgForm.DefInstance.Close()
                End If
            Finally
                oOutlook = Nothing
                chkAFCMail.Enabled = True
                chkAFCMailO.Enabled = True
                MailGrid.Enabled = True
                MailGridO.Enabled = True
                chkAFCMail.CheckState = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFCMail", "0"))
                chkAFCMailO.CheckState = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFCMailO", "0"))
                Cursor.Current = System.Windows.Forms.Cursors.Default
            End Try

        Catch ex As Exception
            MessageBox.Show("Office OutLook is not installed on this system", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            If frmMain.DefInstance.IsLoaded("msgForm", False) = True Then
                msgForm.DefInstance.Close()
            End If
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Addresses the mail table's columns by name, so a column missing from MailTable raises an
    ''' error here. The Body column is drawn as an always-visible button using the first image of
    ''' ImageList1; clicking it opens the mail through lpDisplayMail.
    ''' </summary>
    Private Sub MailGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles MailGrid.InitializeLayout
        Dim ColumnsGrid As Infragistics.Win.UltraWinGrid.UltraGridBand

        'Column Properties
        ColumnsGrid = MailGrid.DisplayLayout.Bands(0)
        'Serial No 
        ColumnsGrid.Columns("SerialNo").Header.Caption = "S#"
        ColumnsGrid.Columns("SerialNo").Header.VisiblePosition = 0
        ColumnsGrid.Columns("SerialNo").Width = 30
        ColumnsGrid.Columns("SerialNo").Hidden = True
        'Mail From
        ColumnsGrid.Columns("MailFrom").Header.Caption = "Mail From"
        ColumnsGrid.Columns("MailFrom").Header.VisiblePosition = 1
        ColumnsGrid.Columns("MailFrom").Width = 155
        'Subject
        ColumnsGrid.Columns("Subject").Header.Caption = "Subject"
        ColumnsGrid.Columns("Subject").Header.VisiblePosition = 2
        ColumnsGrid.Columns("Subject").Width = 210
        'Date of Mail
        ColumnsGrid.Columns("DateOfMail").Header.Caption = "Date Of Mail"
        ColumnsGrid.Columns("DateOfMail").Header.VisiblePosition = 3
        ColumnsGrid.Columns("DateOfMail").Width = 150
        'Body
        ColumnsGrid.Columns("Body").Header.Caption = "Body"
        ColumnsGrid.Columns("Body").Header.VisiblePosition = 5
        ColumnsGrid.Columns("Body").Width = 50

        ' Attachement keeps its default position and width; only its caption is set.
        ColumnsGrid.Columns("Attachement").Header.Caption = "Attachment"
        'Hidden Columns
        ColumnsGrid.Columns("EntryID").Hidden = True
        ColumnsGrid = Nothing
        'End of Column Properties

        'Styles Override
        With MailGrid.DisplayLayout.Override
            .SelectTypeRow = SelectType.Single
            .HeaderClickAction = HeaderClickAction.SortMulti
            .RowSelectors = Infragistics.Win.DefaultableBoolean.True
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .CellClickAction = CellClickAction.RowSelect
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = TipStyle.Show
        End With
        'For Body column button
        With MailGrid.DisplayLayout.Bands(0).Columns("Body")
            .CellButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
            .CellButtonAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
            .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            .ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .CellButtonAppearance.Image = ImageList1.Images(0)
        End With
        'End of Styles Override
        'Following method sets the colors of the Grid
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    Private Sub MailGrid_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles MailGrid.ClickCellButton
        ' Both ClickCellButton and DoubleClick open the mail only when the grid has rows and an
        ' active row. This one passes MailGrid; DoubleClick passes the sender.
        If MailGrid.Rows.Count > 0 Then
            If Not MailGrid.ActiveRow Is Nothing Then
                Call lpDisplayMail(MailGrid)
            End If
        End If
    End Sub
    Private Sub MailGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MailGrid.DoubleClick
        If MailGrid.Rows.Count > 0 Then
            If Not MailGrid.ActiveRow Is Nothing Then
                Call lpDisplayMail(sender)
            End If
        End If
    End Sub
    Private Sub chkAFCMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAFCMail.CheckedChanged
        ' Also runs when the Finally block in cmdReadMail_Click restores the saved check state.
        If chkAFCMail.Checked = True Then
            MailGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            MailGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub
#Region "Document Management and Repository"
    ''' <summary>
    ''' Walks up the Parent chain from the item, not adding the item itself, so combo index i and
    ''' BackList(i) name the same ancestor. For C under B under root A, both hold [B, A]. Back is
    ''' enabled only when there is at least one ancestor.
    ''' </summary>
    Private Sub SetUpComboBox(ByVal item As ExplorerLib.CShItem)
        BackList = New ArrayList
        With cb1
            .Items.Clear()
            .Text = ""
            'Fill up the ComboBox with the paths for this item
            'and store the back paths in an arraylist
            Dim citem As ExplorerLib.CShItem = item
            While Not IsNothing(citem.Parent)
                citem = citem.Parent
                BackList.Add(citem)
                .Items.Add(citem.DisplayName)
            End While
            .SelectedIndex = -1
        End With
        If cb1.Items.Count > 0 Then
            DocToolBar.Tools("btnBack").SharedProps.Enabled = True
        Else
            DocToolBar.Tools("btnBack").SharedProps.Enabled = False
        End If
        ExplorerView.Focus()
    End Sub
    ''' <summary>
    ''' Requires fbAllowCreate and at least one non-blank template. Under On Error Resume Next, Err
    ''' is cleared at the start of each selected row and checked after that row's folders, so one
    ''' row's failure does not stop the others.
    ''' </summary>
    Private Sub cmdCreate_Click()
        If fbAllowCreate = False Then
            MessageBox.Show("You need a higher level of permissions to create folders/files...", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If
        If txtAutoFolder.Text.Trim.Length = 0 And txtAutoFolder2.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        Dim ivCtr As Short
        Dim isDest() As String
        Dim strDest As String
        Dim strStr As String
        Dim mayCreate As Integer = 0
        Dim createFailed As Boolean = False
        On Error Resume Next
        Dim errNum As String
        Dim ivPrjCtr As Short
        Dim slStr As String
        For Each rowsSelected In gridDoc.Selected.Rows
            Err.Clear()
            ' A row with no parent is a client row. It gets the client template, and then
            ' optionally the project template for each of its child project rows.
            If rowsSelected.ParentRow Is Nothing Then ''If ClientRow
                Call fp_FillDataVariablesForFolderCreation()
                strDest = txtAutoFolder.Text
                ' Template lines become comma-separated entries: LF turns into a comma, CR is
                ' dropped, and one pass collapses double commas. "A", CR LF, "B", CR LF, CR LF,
                ' "C" gives "A,B,,C", then "A,B,C". A name that fp_MakeFolderName returns empty is
                ' skipped.
                strDest = strDest.Replace(Chr(10), ",")
                strDest = strDest.Replace(Chr(13), "")
                strDest = strDest.Replace(",,", ",")
                isDest = strDest.Split(CChar(","))
                For ivCtr = 0 To isDest.Length - 1
                    strStr = fp_MakeFolderName(isDest(ivCtr))
                    If strStr <> "" Then Directory.CreateDirectory(strStr)
                Next
                If txtAutoFolder2.Text.Trim.Length > 0 Then
                    If rowsSelected.HasChild = True Then
                        slStr = "Would you like to create folder(s) for all the " & Chr(13) & Chr(10) & gs_Project_CusLabels(0) & "(s) owned by this " & gs_Client_CusLabels(0) & "?"
                        ' mayCreate is 0 until the question is asked, then 1 for Yes or 2 for No.
                        ' It is asked once per run, and that answer holds for every later client
                        ' row in the selection.
                        If mayCreate < 1 Then
                            errNum = MsgBox(slStr, vbQuestion + vbYesNo, "Question")
                            If errNum = vbYes Then
                                mayCreate = 1
                            Else
                                mayCreate = 2
                            End If
                        End If
                        If mayCreate = 1 Or mayCreate = 0 Then
                            For ivPrjCtr = 0 To rowsSelected.ChildBands(0).Rows.Count - 1
                                ' The project code is the text before the first ":" in ProjectID,
                                ' so "P100:Design" gives "P100". Each fs_Project value is passed
                                ' through gf_CleanFileName before fp_MakeFolderName uses it.
                                fs_ProjectID = gf_CleanFileName(rowsSelected.ChildBands(0).Rows(ivPrjCtr).Cells("ProjectID").Value.ToString.Trim)
                                Dim arrcode As String
                                arrcode = rowsSelected.ChildBands(0).Rows(ivPrjCtr).Cells("ProjectID").Value.ToString.Trim
                                fs_ProjectCode = arrcode.Substring(0, arrcode.IndexOf(":"))
                                fs_ProjectCode = gf_CleanFileName(fs_ProjectCode)
                                fs_ProjectName = gf_CleanFileName(rowsSelected.ChildBands(0).Rows(ivPrjCtr).Cells("ProjectName").Value.ToString.Trim)
                                fs_ProjectManager = gf_CleanFileName(rowsSelected.ChildBands(0).Rows(ivPrjCtr).Cells("EmployeeID").Value.ToString.Trim)
                                strDest = txtAutoFolder2.Text
                                strDest = strDest.Replace(Chr(10), ",")
                                strDest = strDest.Replace(Chr(13), "")
                                strDest = strDest.Replace(",,", ",")
                                isDest = strDest.Split(CChar(","))
                                For ivCtr = 0 To isDest.Length - 1
                                    strStr = fp_MakeFolderName(isDest(ivCtr))
                                    If strStr <> "" Then Directory.CreateDirectory(strStr)
                                Next
                            Next
                        End If
                    End If
                End If
            Else ''If Projectrow
                ' A project row gets only the project template.
                strDest = txtAutoFolder2.Text
                strDest = strDest.Replace(Chr(10), ",")
                strDest = strDest.Replace(Chr(13), "")
                strDest = strDest.Replace(",,", ",")
                isDest = strDest.Split(CChar(","))
                For ivCtr = 0 To isDest.Length - 1
                    strStr = fp_MakeFolderName(isDest(ivCtr))
                    If strStr <> "" Then Directory.CreateDirectory(strStr)
                Next
            End If
            ' lp_ChangeDir runs only for rows that had no error. A failed row sets createFailed
            ' and clears Err so the next row starts clean.
            If Err.Number = 0 Then
                Call lp_ChangeDir()
            Else
                createFailed = True
                Err.Clear()
            End If
        Next
        Call ff_WriteSettings(Me.Name, "ClientAutoFolder", txtAutoFolder.Text.Trim)
        Call ff_WriteSettings(Me.Name, "ProjectAutoFolder", txtAutoFolder2.Text.Trim)
        ' The success message appears unless the user answered No or an error occurred for a
        ' selected row.
        If createFailed Then
            MsgBox("One or more folder(s) could not be created.", MsgBoxStyle.Exclamation, "Message")
        ElseIf mayCreate = 1 Or mayCreate = 0 Then
            MsgBox("Folder(s) created successfully!", MsgBoxStyle.Information, "Message")
        End If
    End Sub
#End Region
End Class
