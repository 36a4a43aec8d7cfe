' Loads client records and their projects into a two-table DataSet that feeds a hierarchical grid,
' picking the query from the security settings or an active filter. fp_PopulateGrid fills
' "Clients" first, and only when that returns rows does it fill "ClientProjects" and link the two
' by ClientID. The grid's InitializeLayout handler then formats the parent band and the project
' child band. Other handlers toggle column auto-fit, open an email from the address box, print a
' report limited to assigned clients, and push the current client to external accounting packages,
' storing the returned link ID on the cached row.
Imports System.Data.OleDb

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both DataSet tables and rebinds gridClient, then updates the count label and the
    ''' enabled state of controls; any error restores the cursor and goes to gp_ErrHandler.
    ''' </summary>
    Sub fp_PopulateGrid()
        On Error GoTo L0

        Dim ls_SQL1 As String
        Dim ls_sql2 As String

        Cursor.Current = Cursors.WaitCursor
        ls_SQL1 = ""
        ls_sql2 = ""

        ' Restricted view: when employee control isn't skipped, security is on and the user isn't
        ' SUPERVISOR, only clients owning at least one project assigned to the user
        ' (EmployeeControl rows with ControlType 1) are loaded; DISTINCT keeps a client with
        ' several such projects from appearing twice.
        If fb_skipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
            'show only assigned clients
            ls_SQL1 = "SELECT Client.* FROM Client "
            ls_SQL1 = ls_SQL1 & "INNER JOIN "
            ls_SQL1 = ls_SQL1 & "(SELECT DISTINCT(ClientID) FROM Project INNER JOIN "
            ls_SQL1 = ls_SQL1 & "EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
            ls_SQL1 = ls_SQL1 & "WHERE (EmployeeControl.ControlType = 1) "
            ' Single quotes are doubled so an ID such as O'Neil becomes O''Neil and stays inside
            ' the SQL literal.
            ls_SQL1 = ls_SQL1 & "AND (EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "')) d "
            ls_SQL1 = ls_SQL1 & "ON Client.ClientID = d.ClientID"
            ls_SQL1 = ls_SQL1 & ";"

            ls_sql2 = "SELECT Project.ProjectID, Project.ProjectName, Project.EmployeeID, Project.ClientID FROM Project "
            ls_sql2 = ls_sql2 & " INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
            ls_sql2 = ls_sql2 & " WHERE (EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') AND (EmployeeControl.ControlType=1) "

        ElseIf fs_FilterString <> "" Then
            ls_SQL1 = "SELECT Client.* FROM Client "
            ls_SQL1 = fs_FilterString

            ' Projects are limited with the same fs_WhereClause applied to Client, so the child
            ' rows match the filtered clients.
            ls_sql2 = "SELECT Project.ProjectID, Project.ProjectName, Project.EmployeeID, Project.ClientID FROM Project "
            ls_sql2 = ls_sql2 & " WHERE  Project.ClientID IN ( SELECT Client.ClientID FROM Client " & fs_WhereClause & ");"


        Else
            ls_SQL1 = "SELECT Client.* FROM Client "
            ls_sql2 = "SELECT ProjectID, ProjectName, EmployeeID,ClientID FROM Project;"

        End If

        '=== Only clear and close the table if it exists ===
        If Not dsClient.Tables("ClientProjects") Is Nothing Then dsClient.Tables("ClientProjects").Clear()
        ' Rows from the previous load are cleared so the Fill calls below don't add the new
        ' results on top of the old ones.
        If Not dsClient.Tables("Clients") Is Nothing Then dsClient.Tables("Clients").Clear()
        ' Constraint checks are switched off so rows loaded into the two tables at different times
        ' are not rejected while the tables are out of step.
        dsClient.EnforceConstraints = False

        '=== Get Client data ===
        OleDbDataAdapter1.SelectCommand.CommandText = ls_SQL1
        OleDbDataAdapter1.Fill(dsClient, "Clients")
        OleDbDataAdapter1.FillSchema(dsClient, SchemaType.Source, "ClientSchema")
        ' With Add, the next Fill may create the ClientProjects table and its columns if they
        ' don't exist yet.
        OleDbDataAdapter1.MissingSchemaAction = MissingSchemaAction.Add

        ' With no client rows, the projects query and the relation are skipped, the grid is left
        ' unbound and the label shows 0.
        If dsClient.Tables("Clients").Rows.Count > 0 Then
            OleDbDataAdapter1.SelectCommand.CommandText = ls_sql2
            OleDbDataAdapter1.Fill(dsClient, "ClientProjects")
            On Error Resume Next
            ' fix for error if no clients exist
            gridClient.DataSource = Nothing
            With dsClient
                ' Earlier relations are removed so adding "ClientProjects" again on a repeat load
                ' does not collide with the one already there.
                If .Relations.Count > 0 Then .Relations.Clear()
                ' This parent-child relation is what makes the grid show each client's projects as
                ' an expandable child band.
                .Relations.Add("ClientProjects", .Tables("Clients").Columns("ClientID"), .Tables("ClientProjects").Columns("ClientID"))
            End With
            On Error GoTo L0
            gridClient.BeginUpdate()
            gridClient.DataSource = dsClient.Tables("Clients")
            gp_GetPreferences(Me.Name, gridClient, gridClient.DisplayLayout.Bands(0).Columns.Count, False, False)
            ' Row 0 exists here because this branch runs only when at least one client row was
            ' loaded.
            gridClient.Rows(0).Selected = True
            ' The count is taken from the whole Client table, not from the rows shown, so a
            ' restricted or filtered view still reports the overall total; with the label "Client"
            ' and 42 rows it reads "Total Clients: 42".
            lblCount.Text = "Total " & gs_Client_CusLabels(0) & "s: " & gf_ExecuteQueryScalar("SELECT COUNT(ClientID) FROM CLIENT;", Nothing)
            gridClient.EndUpdate()
        Else
            gridClient.BeginUpdate()
            gridClient.DataSource = Nothing
            lblCount.Text = "Total " & gs_Client_CusLabels(0) & "s: 0"
            gridClient.EndUpdate()
        End If

        ' Receives 0 when the grid was left unbound.
        subEnableDisable(gridClient.Rows.Count)

        gridClient.Refresh()
        Cursor.Current = Cursors.Default
        Exit Sub

L0:
        Cursor.Current = Cursors.Default
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_PopulateGrid", False, True)
    End Sub


    Private Sub chkAutoFitColumns_CheckedChanged()

        Dim lb_Checked As Boolean

        ' Auto-fit follows the checked state of the "kAutoFit" toolbar button rather than a form
        ' checkbox.
        lb_Checked = CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        If lb_Checked = True Then
            gridClient.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        Else
            gridClient.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None


        End If
    End Sub

    Private Sub txtCliEmail_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtCliEmail.DoubleClick
        ' open default email client with current text in 'to' field
        Try
            ' Needs a non-blank address with "@" after the first character: "a@b" opens
            ' mailto:a@b, while "@b" (index 0) is ignored. Any launch failure is swallowed.
            If sender.Text.Trim <> "" And sender.Text.IndexOf("@") > 0 Then System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("mailto:" & sender.Text.Trim))
        Catch ex As Exception
            ' do nothing if fails
        End Try
    End Sub

    Private Sub cmdPrint_Click()
        Try
            Dim ls_WhereClause() As String
            Dim ls_HaveSort() As String
            Dim ls_RptFile As String

            Cursor.Current = Cursors.WaitCursor

            If f Is Nothing Then
                f = New frmSelectReport()
                f.MaximizeBox = False
                f.fs_CallingForm = "FRMCLIENT"
                f.ShowDialog()
                f = Nothing
            Else
                If f.WindowState = FormWindowState.Minimized Then
                    f.WindowState = FormWindowState.Normal
                End If
                If Not f.TopMost Then
                    f.TopMost = True
                End If
            End If

            ' An empty selected report path means no report was chosen in the dialog, so nothing
            ' is printed.
            If gs_SelectedRptPath <> "" Then
                ls_RptFile = gs_SelectedRptPath
            Else
                Exit Sub
            End If

            ' Single-element arrays are passed to gp_PrintReport for the where-clause and sort
            ' arguments.
            ReDim ls_WhereClause(0)
            ReDim ls_HaveSort(0)

            Dim ls_QString As String
            ls_QString = ""

            ' Same security test as the grid query; the report is limited with a
            ' "{Client.ClientID} IN[...]" filter built from the assigned-client list.
            If fb_skipEmployeeControl = False And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn = True Then
                'Only assigned employees
                ls_QString = " {Client.ClientID} IN[" & gp_GetAssignedClientList(False) & "] "

            End If

            gp_PrintReport("PV", ls_RptFile, ls_QString, 0, ls_WhereClause, ls_HaveSort, "", False, "", False)


            Cursor.Current = Cursors.Default


        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, True)
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try
    End Sub

    Private Sub txtCliID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCliID.Validating
        On Error GoTo L0
        ' Leading and trailing spaces are trimmed as the field loses focus, so a padded ID is
        ' never used later.
        txtCliID.Text = txtCliID.Text.Trim

        Exit Sub

L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_txtCliID_LostFocus", False, True)
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub cmdSentoQB_Click()
        fp_SendToQB(True, False, "")
    End Sub


    Private Sub fp_SendToQB(Optional ByVal blnNoMessages As Boolean = True, Optional ByVal NoProgressBar As Boolean = False, Optional ByVal ID As String = "")
        Dim str_ID As String

        If ID = "" Then
            str_ID = txtCliID.Text.Trim
        Else
            str_ID = ID
        End If

        str_ID = txtCliID.Text.Trim
        If str_ID = "" Then Exit Sub

        ' Result 0 is success, 1 shows no message, and any other value shows the warning.
        Select Case SendDataToQB(2, str_ID, blnNoMessages, NoProgressBar)
            Case 0
                Try
                    Dim ldrow_This As DataRow()

                    ' Quotes are doubled for the DataTable filter expression in the same way as in
                    ' the SQL above.
                    ldrow_This = dsClient.Tables("Clients").Select("ClientID ='" & str_ID.Replace("'", "''") & "'")

                    ' The new link ID is written only when the stored one is null or blank, so an
                    ' existing link is kept; any exception, such as no matching row for
                    ' ldrow_This(0), is ignored.
                    If IsDBNull(ldrow_This(0)("QBLinkID")) Or ldrow_This(0)("QBLinkID") & "" = "" Then
                        ldrow_This(0).BeginEdit()
                        ldrow_This(0)("QBLinkID") = gs_NewLinkID
                        ldrow_This(0).EndEdit()
                        ' AcceptChanges marks the edited row as unchanged, so the cached link ID
                        ' does not count as a pending edit.
                        dsClient.Tables("Clients").AcceptChanges()
                        ldrow_This = Nothing
                    End If
                Catch ex As Exception

                End Try

                If blnNoMessages = False Then
                    MessageBox.Show(gs_Client_CusLabels(0) & " transferred to QuickBooks successfully!", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Case 1

            Case Else
                MessageBox.Show("Errors encountered in transferring data to QuickBooks!", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)


        End Select

    End Sub

    Private Sub fp_SendToSBA(Optional ByVal blnNoMessages As Boolean = True, Optional ByVal NoProgressBar As Boolean = False, Optional ByVal ID As String = "")
        Dim str_ID As String

        If ID = "" Then
            str_ID = txtCliID.Text.Trim
        Else
            str_ID = ID
        End If

        str_ID = txtCliID.Text.Trim
        If str_ID = "" Then Exit Sub

        ' A True result from SendData is treated as failure, and the success message is skipped.
        If BQSBAIntegrationModule.SendData("Client", "", str_ID) = True Then
            MessageBox.Show("Errors encountered in transferring data to Microsoft Office Accounting!", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        If blnNoMessages = False Then
            MessageBox.Show(gs_Client_CusLabels(0) & " transferred to Microsoft Office Accounting successfully!", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub


    Private Sub chkActiveOnly_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkActiveOnly.MouseUp
        ' Ignored while the form is still initializing, so setting the checkbox during load does
        ' not regroup the list.
        If m_InitializingDefInstance = True Then Exit Sub

        fi_ComboChange = -1

        fp_Groupings(chkActiveOnly, -1, False)
    End Sub

    Private Sub gridClient_BeforeRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridClient.BeforeRowActivate
        ' Stores the status combo text of the row being left before the grid activates another
        ' row.
        cmbStore = cmbCliStatus.Text
    End Sub

    Private Sub gridClient_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridClient.InitializeLayout
        ' Resume Next lets layout continue when a column or band is missing, for example Bands(1)
        ' when no project relation was added.
        On Error Resume Next

        Dim i As Integer
        Dim ls_KeyName As String

        ' Hides every parent-band column except ID, last name, first name and company.
        For i = 0 To gridClient.DisplayLayout.Bands(0).Columns.Count - 1
            ls_KeyName = gridClient.DisplayLayout.Bands(0).Columns(i).Key.ToString

            Select Case ls_KeyName
                Case "ClientID", "ClientLName", "ClientFName", "ClientCompany"
                    'do nothing
                Case Else
                    gridClient.DisplayLayout.Bands(0).Columns(i).Hidden = True
            End Select
        Next

        'set column properties
        With gridClient.DisplayLayout.Bands(0)
            .Columns("ClientID").Header.Caption = "ID"
            .Columns("ClientID").Header.VisiblePosition = 0

            .Columns("ClientID").Width = 60

            .Columns("ClientCompany").Header.Caption = "Company"
            .Columns("ClientCompany").Header.VisiblePosition = 1
            .Columns("ClientCompany").Width = 100

            .Columns("ClientLName").Header.Caption = "Last Name"
            .Columns("ClientLName").Header.VisiblePosition = 2
            .Columns("ClientLName").Width = 100

            .Columns("ClientFName").Header.Caption = "First Name"
            .Columns("ClientFName").Header.VisiblePosition = 3
            .Columns("ClientFName").Width = 100

        End With

        ' Band 1 is the project child band created by the ClientProjects relation.
        With gridClient.DisplayLayout.Bands(1)
            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectID").Width = 60
            .Columns("ProjectName").Header.Caption = "Name"
            .Columns("ProjectName").Width = 100
            .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0)
            .Columns("EmployeeID").Header.Caption = "Manager"

        End With

        With gridClient.DisplayLayout.Override
            .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Show

        End With

        'call BQ Color Scheme proc
        gp_SetColorScheme(sender, False, False, False, False, 10, 1)

        gridClient.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand

        e.Layout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand

        ' Saved user preferences are applied after the defaults above, so a stored layout takes
        ' precedence over them.
        gp_GetPreferences(Me.Name, gridClient, gridClient.DisplayLayout.Bands(0).Columns.Count, False, False)

        'set the client's forecolor to disabled text color if its inactive
        Dim ls_SQL As String
        Dim li_ClientCount As Integer
        Dim i_Client As Integer
        Const kcls_InActive As String = "INACTIVE"
        ls_SQL = "SELECT Count(*)FROM Client;"
        li_ClientCount = gridClient.Rows.Count
        ' Greys out rows whose Status is INACTIVE; UCase makes the match case-insensitive, so
        ' "Inactive" is also greyed.
        For i_Client = 0 To li_ClientCount - 1 Step 1
            If UCase(gridClient.Rows(i_Client).Cells("Status").Value) = kcls_InActive Then
                gridClient.Rows(i_Client).Appearance.ForeColor = System.Drawing.Color.FromArgb(67, 67, 67)
            End If
        Next i_Client
    End Sub

End Class
