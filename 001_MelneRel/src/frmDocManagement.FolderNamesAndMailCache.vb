' Builds folder names from placeholder templates filled with the client and project of a grid row,
' and loads two cached mail lists for the current client into grids. A fill method copies cleaned
' values from a row into the shared fs_ fields, which fp_MakeFolderName then substitutes, so a
' fill must run before each name is made. fp_MakeDataTables creates MailTable and MailTableO,
' which the two readers clear and refill from OutLookIn.txt and OutLookOut.txt in the startup
' folder, keeping ten-field records whose first field matches the active client. Pressing Delete
' in MailGrid removes rows and rewrites OutLookIn.txt without their records.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the fs_ placeholder fields from gridDoc's active row, each passed through
    ''' gf_CleanFileName. Every field is reset to empty first, so values from an earlier row never
    ''' leak into the next folder name.
    ''' </summary>
    Private Sub fp_FillDataVariables()
        Dim ls_Temp As String
        Dim ll_Pos As Int32
        fs_ClientName = ""
        fs_ClientID = ""
        fs_ClientCompany = ""
        fs_ProjectID = ""
        fs_ProjectCode = ""
        fs_ProjectName = ""
        fs_ProjectManager = ""
        ' A top-level row supplies only the client fields and leaves every project field empty; a
        ' child row takes the client fields from its parent row and the project fields from
        ' itself.
        If gridDoc.ActiveRow.ParentRow Is Nothing Then
            ' First and last name are joined with two spaces before cleaning, e.g. "Ann" and "Lee"
            ' give "Ann  Lee".
            fs_ClientName = gf_CleanFileName(gridDoc.ActiveRow.Cells("ClientFName").Value.ToString.Trim & "  " & gridDoc.ActiveRow.Cells("ClientLName").Value.ToString.Trim)
            fs_ClientID = gf_CleanFileName(gridDoc.ActiveRow.Cells("ClientID").Value.ToString.Trim)
            fs_ClientCompany = gf_CleanFileName(gridDoc.ActiveRow.Cells("ClientCompany").Value.ToString.Trim)
        Else
            fs_ClientName = gf_CleanFileName(gridDoc.ActiveRow.ParentRow.Cells("ClientFName").Value.ToString.Trim & "  " & gridDoc.ActiveRow.ParentRow.Cells("ClientLName").Value.ToString.Trim)
            fs_ClientID = gf_CleanFileName(gridDoc.ActiveRow.ParentRow.Cells("ClientID").Value.ToString.Trim)
            fs_ClientCompany = gf_CleanFileName(gridDoc.ActiveRow.ParentRow.Cells("ClientCompany").Value.ToString.Trim)
            fs_ProjectID = gf_CleanFileName(gridDoc.ActiveRow.Cells("ProjectID").Value.ToString.Trim)
            ' The project code is cut from the raw trimmed ProjectID, not the cleaned one, and
            ' cleaned on its own afterwards.
            ls_Temp = gridDoc.ActiveRow.Cells("ProjectID").Value.ToString.Trim
            ll_Pos = ls_Temp.IndexOf(":")
            ' Keeps the text before the first colon, e.g. "P100:Design" has the colon at index 4,
            ' so Substring(0, 4) gives "P100". ProjectID is expected to contain a colon here.
            fs_ProjectCode = ls_Temp.Substring(0, ll_Pos)
            fs_ProjectCode = gf_CleanFileName(fs_ProjectCode)
            fs_ProjectName = gf_CleanFileName(gridDoc.ActiveRow.Cells("ProjectName").Value.ToString.Trim)
            fs_ProjectManager = gf_CleanFileName(gridDoc.ActiveRow.Cells("EmployeeID").Value.ToString.Trim)
        End If
    End Sub
    ''' <summary>
    ''' Replaces each {TOKEN} in the template with the matching fs_ value, so one of the fill
    ''' methods must have run for the intended row first. Tokens it does not know are left as
    ''' written.
    ''' </summary>
    Private Function fp_MakeFolderName(ByVal pFolderName As String) As String
        Dim ls_Name As String
        ls_Name = pFolderName
        ' Replace is ordinal and case-sensitive, so only upper-case tokens match; e.g.
        ' "{CLIENTID}\{PROJECTCODE}" with ClientID "C1" and code "P100" becomes "C1\P100".
        ls_Name = ls_Name.Replace("{CLIENTNAME}", fs_ClientName)
        ls_Name = ls_Name.Replace("{CLIENTID}", fs_ClientID)
        ls_Name = ls_Name.Replace("{CLIENTCOMPANY}", fs_ClientCompany)
        ls_Name = ls_Name.Replace("{PROJECTID}", fs_ProjectID)
        ls_Name = ls_Name.Replace("{PROJECTCODE}", fs_ProjectCode)
        ls_Name = ls_Name.Replace("{PROJECTNAME}", fs_ProjectName)
        ls_Name = ls_Name.Replace("{PROJECTMANAGER}", fs_ProjectManager)
        fp_MakeFolderName = ls_Name
    End Function
    ''' <summary>
    ''' Each code list feeds its own text box: list 1 goes to txtAutoFolder and list 2 to
    ''' txtAutoFolder2, both with an empty third argument.
    ''' </summary>
    Private Sub cmbCodeList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCodeList1.SelectedIndexChanged
        Call fp_InsertCode(Me.cmbCodeList1, Me.txtAutoFolder, "")
    End Sub
    Private Sub cmbCodeList2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCodeList2.SelectedIndexChanged
        Call fp_InsertCode(Me.cmbCodeList2, Me.txtAutoFolder2, "")
    End Sub
    ''' <summary>
    ''' Same extraction as fp_FillDataVariables, but it reads the row held in rowsSelected instead
    ''' of gridDoc's active row.
    ''' </summary>
    Private Sub fp_FillDataVariablesForFolderCreation()
        Dim ls_Temp As String
        Dim ll_Pos As Int32
        fs_ClientName = ""
        fs_ClientID = ""
        fs_ClientCompany = ""
        fs_ProjectID = ""
        fs_ProjectCode = ""
        fs_ProjectName = ""
        fs_ProjectManager = ""
        If rowsSelected.ParentRow Is Nothing Then
            fs_ClientName = gf_CleanFileName(rowsSelected.Cells("ClientFName").Value.ToString.Trim & "  " & rowsSelected.Cells("ClientLName").Value.ToString.Trim)
            fs_ClientID = gf_CleanFileName(rowsSelected.Cells("ClientID").Value.ToString.Trim)
            fs_ClientCompany = gf_CleanFileName(rowsSelected.Cells("ClientCompany").Value.ToString.Trim)
        Else
            fs_ClientName = gf_CleanFileName(rowsSelected.ParentRow.Cells("ClientFName").Value.ToString.Trim & "  " & rowsSelected.ParentRow.Cells("ClientLName").Value.ToString.Trim)
            fs_ClientID = gf_CleanFileName(rowsSelected.ParentRow.Cells("ClientID").Value.ToString.Trim)
            fs_ClientCompany = gf_CleanFileName(rowsSelected.ParentRow.Cells("ClientCompany").Value.ToString.Trim)
            fs_ProjectID = gf_CleanFileName(rowsSelected.Cells("ProjectID").Value.ToString.Trim)
            ls_Temp = rowsSelected.Cells("ProjectID").Value.ToString.Trim
            ll_Pos = ls_Temp.IndexOf(":")
            fs_ProjectCode = ls_Temp.Substring(0, ll_Pos)
            fs_ProjectCode = gf_CleanFileName(fs_ProjectCode)
            fs_ProjectName = gf_CleanFileName(rowsSelected.Cells("ProjectName").Value.ToString.Trim)
            fs_ProjectManager = gf_CleanFileName(rowsSelected.Cells("EmployeeID").Value.ToString.Trim)
        End If
    End Sub
    ''' <summary>
    ''' Creates the two mail tables with the same eight-column schema; both readers clear and fill
    ''' these tables, so this must run before either of them.
    ''' </summary>
    Private Sub fp_MakeDataTables()
        Dim IN_Serial, IN_MailFrom, IN_DateOfMail, IN_Subject, IN_Attachement, IN_Body, IN_Address, IN_EntryID As DataColumn
        Dim OUT_Serial, OUT_MailFrom, OUT_DateOfMail, OUT_Subject, OUT_Attachement, OUT_Body, OUT_Address, OUT_EntryID As DataColumn

        ' Both tables share the name "Mails", but each gets its own DataColumn objects because an
        ' ADO.NET column can belong to only one table.
        MailTable = New DataTable("Mails")
        MailTableO = New DataTable("Mails")

        IN_Serial = New DataColumn("SerialNo")
        IN_MailFrom = New DataColumn("MailFrom")
        IN_DateOfMail = New DataColumn("DateOfMail")
        IN_Subject = New DataColumn("Subject")
        IN_Attachement = New DataColumn("Attachement")
        IN_Body = New DataColumn("Body")
        IN_Address = New DataColumn("Address")
        IN_EntryID = New DataColumn("EntryID")

        OUT_Serial = New DataColumn("SerialNo")
        OUT_MailFrom = New DataColumn("MailFrom")
        OUT_DateOfMail = New DataColumn("DateOfMail")
        OUT_Subject = New DataColumn("Subject")
        OUT_Attachement = New DataColumn("Attachement")
        OUT_Body = New DataColumn("Body")
        OUT_Address = New DataColumn("Address")
        OUT_EntryID = New DataColumn("EntryID")

        ' Any exception here is swallowed, which can leave a table with only some of its columns.
        Try
            ' SerialNo is a 16-bit integer and Attachement a Boolean; every other column holds
            ' text, dates included.
            IN_Serial.DataType = System.Type.GetType("System.Int16")
            IN_MailFrom.DataType = System.Type.GetType("System.String")
            IN_DateOfMail.DataType = System.Type.GetType("System.String")
            IN_Subject.DataType = System.Type.GetType("System.String")
            IN_Attachement.DataType = System.Type.GetType("System.Boolean")
            IN_Body.DataType = System.Type.GetType("System.String")
            IN_Address.DataType = System.Type.GetType("System.String")
            IN_EntryID.DataType = System.Type.GetType("System.String")


            OUT_Serial.DataType = System.Type.GetType("System.Int16")
            OUT_MailFrom.DataType = System.Type.GetType("System.String")
            OUT_DateOfMail.DataType = System.Type.GetType("System.String")
            OUT_Subject.DataType = System.Type.GetType("System.String")
            OUT_Attachement.DataType = System.Type.GetType("System.Boolean")
            OUT_Body.DataType = System.Type.GetType("System.String")
            OUT_Address.DataType = System.Type.GetType("System.String")
            OUT_EntryID.DataType = System.Type.GetType("System.String")

            ' Columns are added with Subject before DateOfMail, so that is the order the bound
            ' grid shows them in.
            MailTable.Columns.Add(IN_Serial)
            MailTable.Columns.Add(IN_MailFrom)
            MailTable.Columns.Add(IN_Subject)
            MailTable.Columns.Add(IN_DateOfMail)
            MailTable.Columns.Add(IN_Attachement)
            MailTable.Columns.Add(IN_Body)
            MailTable.Columns.Add(IN_Address)
            MailTable.Columns.Add(IN_EntryID)

            MailTableO.Columns.Add(OUT_Serial)
            MailTableO.Columns.Add(OUT_MailFrom)
            MailTableO.Columns.Add(OUT_Subject)
            MailTableO.Columns.Add(OUT_DateOfMail)
            MailTableO.Columns.Add(OUT_Attachement)
            MailTableO.Columns.Add(OUT_Body)
            MailTableO.Columns.Add(OUT_Address)
            MailTableO.Columns.Add(OUT_EntryID)
        Catch ex As Exception
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds MailTable from OutLookIn.txt with the current client's records and binds it to
    ''' MailGrid. A record is kept only if its EntryID is new to the table, its first field equals
    ''' the active row's ClientID, and the setting looked up by its tenth field is either empty or
    ''' True.
    ''' </summary>
    Private Sub fp_ReadTextFileIN()
        Dim lo_Row As DataRow
        Dim lrow_row As DataRow()
        Dim ls_FileData As String
        Dim lo_FileIN As System.IO.StreamReader
        Dim ls_SplitString As String
        Dim lo_RegValue As Object
        Dim ls_TempCntry As String
        Dim larray_Data() As String

        Dim LI_I As Int32

        ' Old rows are cleared even when the file turns out to be missing.
        MailTable.Clear()
        Try
            lo_FileIN = New System.IO.StreamReader(Application.StartupPath & "\OutLookIn.txt", System.Text.Encoding.Default)
            ls_FileData = lo_FileIN.ReadToEnd
            lo_FileIN.Close()

            If ls_FileData.Trim <> "" Then
                ' Fields are separated by "~", the Keys.Attn value, then "~", the same separator
                ' MailGrid_KeyDown writes.
                ls_SplitString = "~" & Keys.Attn & "~"
                ls_TempCntry = ls_FileData
                With ls_TempCntry
                    If .Trim <> "" Then
                        larray_Data = Split(ls_TempCntry, ls_SplitString)
                    End If
                End With

                ' Each record is ten fields, and the writer also puts a separator after the tenth,
                ' so n records split into 10n+1 parts; with two records UBound is 20, so LI_I
                ' takes 0 and 10.
                For LI_I = 0 To UBound(larray_Data) - 1 Step 10
                    ' A record whose EntryID is already in the table is skipped, so only the first
                    ' copy of a duplicate is shown.
                    lrow_row = MailTable.Select("EntryID = '" & larray_Data(LI_I + 8) & "'")
                    If lrow_row.GetUpperBound(0) < 0 Then
                        ' The first field is trimmed because every record after the first starts
                        ' with the CR/LF that ended the previous one.
                        If larray_Data(LI_I + 0).Trim = gridDoc.ActiveRow.Cells("ClientID").Value Then
                            ' An empty setting means the record is always kept; a non-empty one
                            ' keeps it only when it compares equal to True.
                            lo_RegValue = GetRegistrySettings.gf_GetSettings("", larray_Data(LI_I + 9).Trim)
                            If lo_RegValue <> "" Then
                                If lo_RegValue = True Then
                                    lo_Row = MailTable.NewRow
                                    ' SerialNo and Attachement text is converted to Int16 and
                                    ' Boolean when assigned; text that cannot convert raises an
                                    ' error, which goes to the message box and leaves the grid
                                    ' unbound.
                                    lo_Row.Item("SerialNo") = larray_Data(LI_I + 1)
                                    lo_Row.Item("MailFrom") = larray_Data(LI_I + 2)
                                    lo_Row.Item("Subject") = larray_Data(LI_I + 3)
                                    lo_Row.Item("DateOfMail") = larray_Data(LI_I + 4)
                                    lo_Row.Item("Attachement") = larray_Data(LI_I + 5)
                                    lo_Row.Item("Body") = larray_Data(LI_I + 6)
                                    lo_Row.Item("Address") = larray_Data(LI_I + 7)
                                    lo_Row.Item("EntryID") = larray_Data(LI_I + 8)

                                    MailTable.Rows.Add(lo_Row)
                                End If
                            Else
                                lo_Row = MailTable.NewRow
                                lo_Row.Item("SerialNo") = larray_Data(LI_I + 1)
                                lo_Row.Item("MailFrom") = larray_Data(LI_I + 2)
                                lo_Row.Item("Subject") = larray_Data(LI_I + 3)
                                lo_Row.Item("DateOfMail") = larray_Data(LI_I + 4)
                                lo_Row.Item("Attachement") = larray_Data(LI_I + 5)
                                lo_Row.Item("Body") = larray_Data(LI_I + 6)
                                lo_Row.Item("Address") = larray_Data(LI_I + 7)
                                lo_Row.Item("EntryID") = larray_Data(LI_I + 8)

                                MailTable.Rows.Add(lo_Row)
                            End If
                        End If
                    End If
                Next
            End If

            ' Clearing DataSource first makes the grid rebind even though the same table object is
            ' assigned again.
            MailGrid.DataSource = Nothing
            MailGrid.DataSource = MailTable
            MailGrid.Enabled = True
        Catch ex As System.IO.FileNotFoundException
            ' No cache file until the first mail read writes one; the list stays empty.
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds MailTableO from OutLookOut.txt for the active client, as fp_ReadTextFileIN does,
    ''' but filters on the tenth field against the allowed-folder list in the DM setting
    ''' OL_Folders_to_Read. A missing file is ignored silently.
    ''' </summary>
    Private Sub fp_ReadTextFileOUT()
        Dim lo_Row As DataRow
        Dim lrow_row As DataRow()

        Dim ls_FileData As String
        Dim lo_FileOUT As System.IO.StreamReader
        Dim ls_SplitString As String
        Dim larray_Data() As String

        Dim ls_FieldParameter As String

        Dim ls_Restrict As String
        Dim ls_TempCntry As String
        Dim larray_AllowedFolders() As String
        Dim LI_I As Int32

        MailTableO.Clear()
        Try
            lo_FileOUT = New System.IO.StreamReader(Application.StartupPath & "\OutLookOut.txt", System.Text.Encoding.Default)
            ls_FileData = lo_FileOUT.ReadToEnd
            lo_FileOUT.Close()

            If ls_FileData.Trim <> "" Then
                ls_SplitString = "~" & Keys.Attn & "~"
                ls_TempCntry = ls_FileData
                With ls_TempCntry
                    If .Trim <> "" Then
                        larray_Data = Split(ls_TempCntry, ls_SplitString)
                    End If
                End With
                ls_FieldParameter = "DM"
                ls_Restrict = "OL_Folders_to_Read"
                ' The setting is a comma-separated list; when it is empty every record of the
                ' client is kept.
                ls_Restrict = GetRegistrySettings.gf_GetSettings(ls_FieldParameter, ls_Restrict)
                If ls_Restrict <> "" Then
                    larray_AllowedFolders = ls_Restrict.Split(",")
                    ' BinarySearch only gives correct results on a sorted array, so the list is
                    ' sorted first.
                    Array.Sort(larray_AllowedFolders)
                End If
                For LI_I = 0 To UBound(larray_Data) - 1 Step 10
                    lrow_row = MailTableO.Select("EntryID = '" & larray_Data(LI_I + 8) & "'")
                    If lrow_row.GetUpperBound(0) < 0 Then
                        If larray_Data(LI_I + 0).Trim = gridDoc.ActiveRow.Cells("ClientID").Value Then
                            If ls_Restrict <> "" Then
                                ' Matching is exact and case-sensitive, with list entries
                                ' untrimmed; e.g. "Sent,Archive" sorts to ["Archive","Sent"], so
                                ' "Sent" is found at index 1 and kept, while "Drafts" returns a
                                ' negative index and is skipped.
                                If Array.BinarySearch(larray_AllowedFolders, larray_Data(LI_I + 9)) >= 0 Then
                                    lo_Row = MailTableO.NewRow
                                    lo_Row.Item("SerialNo") = larray_Data(LI_I + 1)
                                    lo_Row.Item("MailFrom") = larray_Data(LI_I + 2)
                                    lo_Row.Item("Subject") = larray_Data(LI_I + 3)
                                    lo_Row.Item("DateOfMail") = larray_Data(LI_I + 4)
                                    lo_Row.Item("Attachement") = larray_Data(LI_I + 5)
                                    lo_Row.Item("Body") = larray_Data(LI_I + 6)
                                    lo_Row.Item("Address") = larray_Data(LI_I + 7)
                                    lo_Row.Item("EntryID") = larray_Data(LI_I + 8)

                                    MailTableO.Rows.Add(lo_Row)
                                End If
                            Else
                                lo_Row = MailTableO.NewRow
                                lo_Row.Item("SerialNo") = larray_Data(LI_I + 1)
                                lo_Row.Item("MailFrom") = larray_Data(LI_I + 2)
                                lo_Row.Item("Subject") = larray_Data(LI_I + 3)
                                lo_Row.Item("DateOfMail") = larray_Data(LI_I + 4)
                                lo_Row.Item("Attachement") = larray_Data(LI_I + 5)
                                lo_Row.Item("Body") = larray_Data(LI_I + 6)
                                lo_Row.Item("Address") = larray_Data(LI_I + 7)
                                lo_Row.Item("EntryID") = larray_Data(LI_I + 8)

                                MailTableO.Rows.Add(lo_Row)
                            End If
                        End If
                    End If
                Next
            End If
            ' Rebinding through Nothing refreshes MailGridO with the refilled table.
            MailGridO.DataSource = Nothing
            MailGridO.DataSource = MailTableO
            MailGridO.Enabled = True
        Catch ex As System.IO.FileNotFoundException
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' On Delete, after the user confirms, removes the selected rows from MailGrid and rewrites
    ''' OutLookIn.txt without the records whose EntryIDs were collected.
    ''' </summary>
    Private Sub MailGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MailGrid.KeyDown
        Dim ls_FileData As String
        Dim lo_File1 As System.IO.StreamReader
        Dim lo_File As System.IO.StreamWriter
        Dim ls_Type As Object

        Dim larray_Data() As String
        Dim ls_SplitString As String
        Dim LI_I As Int32
        Dim ls_EntryId As String
        Dim lo_EntryIds As New System.Collections.Generic.List(Of String)

        If MailGrid.Rows.Count > 0 Then
            If e.KeyCode = Keys.Delete Then
                ' Marked handled so the key does not go on to other handlers.
                e.Handled = True
                If MessageBox.Show("Are you sure to Delete the email from BillQuick's local Cache?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                    ' The list holds the active row's EntryID plus those of all selected rows; a
                    ' duplicate entry does no harm because it is only used with Contains.
                    ls_EntryId = MailGrid.ActiveRow.Cells("EntryID").Text.Trim
                    lo_EntryIds.Add(ls_EntryId)
                    For Each lo_SelRow As UltraGridRow In MailGrid.Selected.Rows
                        lo_EntryIds.Add(lo_SelRow.Cells("EntryID").Text.Trim)
                    Next
                    ' The grid's own delete prompt is turned off in MailGrid_BeforeRowsDeleted, so
                    ' the user is asked only once.
                    MailGrid.DeleteSelectedRows()
                    Try
                        lo_File1 = New System.IO.StreamReader(Application.StartupPath & "\OutLookIn.txt", System.Text.Encoding.Default)
                        ls_FileData = lo_File1.ReadToEnd
                        lo_File1.Close()
                        If ls_FileData.Trim <> "" Then
                            ls_SplitString = "~" & Keys.Attn & "~"
                            With ls_FileData
                                If .Trim <> "" Then
                                    larray_Data = Split(ls_FileData, ls_SplitString)
                                End If
                            End With

                            For LI_I = 0 To UBound(larray_Data) - 1 Step 10
                                If Not lo_EntryIds.Contains(larray_Data(LI_I + 8)) Then
                                    ' The file is rebuilt from every record whose EntryID is not among the deleted ones.
                                    ' This removes the matching record for any client, and every
                                    ' field is written trimmed.
                                    ls_Type = ls_Type & larray_Data(LI_I + 0).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 1).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 2).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 3).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 4).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 5).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 6).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 7).Trim & ("~") & Keys.Attn & ("~")
                                    ls_Type = ls_Type & larray_Data(LI_I + 8).Trim & ("~") & Keys.Attn & ("~")
                                    ' The tenth field gets a separator and then CR/LF, giving the
                                    ' 10n+1 split that the reader loops depend on.
                                    ls_Type = ls_Type & larray_Data(LI_I + 9).Trim & ("~") & Keys.Attn & ("~") & vbCrLf
                                End If
                            Next
                            ' The file is overwritten, not appended; if every record was removed,
                            ' it is written with no records.
                            lo_File = New System.IO.StreamWriter(Application.StartupPath & "\OutLookIn.txt", False, System.Text.Encoding.Default)
                            lo_File.Write(ls_Type)
                            lo_File.Close()
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops the grid from showing its own delete confirmation, since MailGrid_KeyDown has already
    ''' asked.
    ''' </summary>
    Private Sub MailGrid_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles MailGrid.BeforeRowsDeleted
        e.DisplayPromptMsg = False
    End Sub
End Class
