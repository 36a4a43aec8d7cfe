' Retainer history screen: a two-band client grid with projects nested under clients, a client ID
' filter grid, and two read-only result grids for retainers received and retainers used.
' Activating a row in gridClient puts a project ID into txtProjID, or clears it for a client row,
' and then calls cmdRefresh_Click. fp_gridRHReceived merges two queries into one table and binds
' it to gridRHReceived. Toolbar clicks are routed through TB_ToolClick, and the search path is
' txtIDSearch_Validating, then fp_ClientSearch, then gp_FindRow. The fields fi_ComboChange and
' fbFilterSelInProgress carry filter state between handlers.
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmRetainerHistory
    Inherits System.Windows.Forms.Form

''' <summary>
''' Runs when a data source is bound to gridClient. It keeps four client columns in a fixed order,
''' labels the project band and makes the whole grid a read-only, row-select list.
''' </summary>
Private Sub gridClient_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridClient.InitializeLayout
    ' If a column key or band is absent, for example when no project band is bound, the failing
    ' statement is skipped and the rest of the layout is still applied.
    On Error Resume Next
Dim lc_loop As Integer
Dim ls_PropInfo As String

    'hide every column except the client columns
    For lc_loop = 0 To gridClient.DisplayLayout.Bands(0).Columns.Count - 1
        ls_PropInfo = gridClient.DisplayLayout.Bands(0).Columns(lc_loop).Key.ToString

        ' Only these four keys survive, and every other column in band 0 is hidden. The plain And
        ' evaluates all four tests, which is harmless here.
        If ls_PropInfo <> "ClientID" _
                And ls_PropInfo <> "ClientLName" _
                And ls_PropInfo <> "ClientFName" _
        And ls_PropInfo <> "ClientCompany" Then
            gridClient.DisplayLayout.Bands(0).Columns(lc_loop).Hidden = True
        End If
    Next lc_loop

    ' The VisiblePosition values 0 to 3 give the order ID, Company, Last Name, First Name whatever
    ' the column order in the source.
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

    ' Band 1 holds the projects under each client. It sets captions and widths only, so its
    ' columns keep their source order.
    With gridClient.DisplayLayout.Bands(1)
        .Columns("ProjectID").Header.Caption = "ID"
        .Columns("ProjectID").Width = 60

        .Columns("ProjectName").Header.Caption = "Name"
        .Columns("ProjectName").Width = 100

        .Columns("ClientID").Header.Caption = "Client"
        .Columns("EmployeeID").Header.Caption = "Manager"
    End With

    ' These Override settings apply to every band: a click selects the whole row, header clicks
    ' sort on several columns, and editing and deleting are off.
    With gridClient.DisplayLayout.Override
        .SelectTypeRow = SelectType.Extended
        .HeaderClickAction = HeaderClickAction.SortMulti
        .RowSelectors = Infragistics.Win.DefaultableBoolean.False
        .AllowUpdate = DefaultableBoolean.False
        .HeaderAppearance.TextHAlign = HAlign.Center
        .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        .AllowDelete = DefaultableBoolean.False
        .TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Show
    End With

    gp_SetColorScheme(sender, False, False, False, False, 10, 0)

    ' MultiBand shows projects indented under their client. CheckOnExpand shows an expand sign
    ' that is removed once expanding finds no child rows.
    gridClient.DisplayLayout.ViewStyle = ViewStyle.MultiBand
    e.Layout.Override.ExpansionIndicator = ShowExpansionIndicator.CheckOnExpand


End Sub

Private Sub gridClient_BeforeRowsDeleted1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridClient.BeforeRowsDeleted
    ' Turns off the grid's own confirmation prompt for any rows deleted from gridClient.
    e.DisplayPromptMsg = False
End Sub

''' <summary>
''' Shared by both grids. After any sort the view jumps back to the first row instead of staying at
''' the old scroll offset.
''' </summary>
Private Sub gridClientID_AfterSortChange(ByVal sender As Object, _
    ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridClient.AfterSortChange, _
    gridClientID.AfterSortChange

    fp_ScrollToTop(CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid))

End Sub
''' <summary>
''' The Count check is needed because an empty grid has no Rows(0) to scroll to.
''' </summary>
Private Sub fp_ScrollToTop(ByRef grid As Infragistics.Win.UltraWinGrid.UltraGrid)
    If grid.Rows.Count > 0 Then
        grid.ActiveRowScrollRegion.ScrollRowIntoView(grid.Rows(0))
    End If
End Sub
''' <summary>
''' Fires whenever the filter grid is shown or hidden. frmFilter copies the grid's selection into
''' txtClientIDSel and chkClient, and fbFilterSelInProgress is True only while that copy runs.
''' </summary>
Private Sub gridClientID_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridClientID.VisibleChanged

    fbFilterSelInProgress = True
    frmFilter.lp_PopulateFilterSettings(gridClientID, txtClientIDSel, chkClient)
    fbFilterSelInProgress = False

    ' With no client IDs selected, no grouping is applied.
    If txtClientIDSel.Text.Trim = "" Then Exit Sub

    ' fp_Groupings does not read its cb or checkboxclick arguments in this code, so the -1 only
    ' has to fill the ByRef slot.
    fp_Groupings(chkClient, -1)

End Sub

''' <summary>
''' Reapplies filters only when fi_ComboChange is -1 or the caller passes MainFilterStatusChanged.
''' Resetting it to 0 means later calls do nothing until chkClient changes again.
''' </summary>
Private Sub fp_Groupings(ByRef cb As CheckBox, ByRef checkboxclick As Short, Optional ByVal MainFilterStatusChanged As Boolean = False)
    'this subroutine is called every time an event occurs
    'that changes one of the check boxes

    On Error GoTo fp_Groupings_Error
    If fi_ComboChange = -1 Or MainFilterStatusChanged Then
        fp_SetFilters()
        fi_ComboChange = 0
    End If
    Exit Sub

fp_Groupings_Error:
    ' Any error is reported under the label given here, and the wait cursor is then put back to
    ' the default.
    gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_Groupings", False, True)
    Cursor.Current = Cursors.Default

End Sub


''' <summary>
''' First resets the filter grid to its hidden, collapsed look. Then, only when the sender's Tag is
''' CLIENT in any letter case, it shows the grid on top, swaps the arrow image, enables the text box
''' and gives it focus.
''' </summary>
Private Sub cmdGenericShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClientIDShow.Click

    gridClientID.Visible = False
    ' The images are loaded from the Misc folder under AppPath, so a missing gif file raises an
    ' exception here.
    cmdClientIDShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
    cmdClientIDShow.ForeColor = SystemColors.ControlText
    cmdClientIDShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard

    txtClientIDSel.Enabled = False

    ' sender.tag is resolved at run time. Any tag other than CLIENT leaves the grid hidden and
    ' txtClientIDSel disabled.
    Select Case UCase(sender.tag)
        Case "CLIENT"
            gridClientID.Visible = True
            cmdClientIDShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            gridClientID.BringToFront()
            cmdClientIDShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            txtClientIDSel.Enabled = True
            cmdClientIDShow.ForeColor = Color.Blue
            txtClientIDSel.Focus()
    End Select

    ' Lets the button and grid repaint at once before the handler returns.
    Application.DoEvents()

End Sub


Private Sub chkActiveOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles chkActiveOnly.Click

    ' Reapplies filters directly, without going through the fi_ComboChange gate.
    fp_SetFilters()

End Sub

Private Sub chkClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClient.CheckedChanged
    ' fi_ComboChange stays -1 after this call, so the next fp_Groupings call will also run
    ' fp_SetFilters and then clear it.
    fi_ComboChange = -1
    fp_SetFilters()

End Sub

''' <summary>
''' Dispatches toolbar buttons by their key. kSearch and kGo run the same search.
''' </summary>
Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
Select Case e.Tool.Key
    Case "kHelp"
        cmdHelp_Click()
    Case "kPrint"
        cmdPrint_Click()
    Case "kRefresh"
        cmdRefresh_Click()
    Case "kClose"
        cmdClose_Click()
    Case "kSearch"
        txtIDSearch_Validating()
    Case "kAutofit"
        chkAutoFitColumns_CheckedChanged()
    Case "kFilters"
        ' Mirrors the state button onto chkClient. CheckedChanged, and with it fp_SetFilters,
        ' fires only when the value actually changes.
        If CType(TB.Tools("kFilters"), StateButtonTool).Checked Then
            chkClient.Checked = True
        Else
            chkClient.Checked = False
        End If

    Case "kGo"
        txtIDSearch_Validating()

    Case "kApplyPayment"

End Select

End Sub

''' <summary>
''' Public wrapper around the search. The Finally block restores the normal cursor even when the
''' search throws.
''' </summary>
Public Sub txtIDSearch_Validating()

    Cursor.Current = Cursors.WaitCursor

    Try

        ' A value of -1 asks fp_ClientSearch to show the not-found message.
        fp_ClientSearch(-1)

    Catch ex As Exception

        gp_ExceptionHandler(ex, False, True)

    Finally

        Cursor.Current = Cursors.Default

    End Try

End Sub

''' <summary>
''' Cleans the toolbar search text and writes it back to the box, then looks for a match in
''' gridClient on ID, company, first name or last name. When MessageOn is -1 and nothing matches, it
''' shows a message.
''' </summary>
Private Sub fp_ClientSearch(ByRef MessageOn As Short)
Dim ls_Msg As String
Dim lb_GoodSearch As Boolean
    ' Trims the text and strips #, $ and %. For example, " #12$ " becomes "12" before gp_FindRow
    ' sees it.
    CType(TB.Tools("kSearch"), TextBoxTool).Text = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim.Replace("#", "").Replace("$", "").Replace("%", "")


    lb_GoodSearch = gp_FindRow(gridClient, CType(TB.Tools("kSearch"), TextBoxTool), "ClientID", "ClientCompany", "ClientFName", "ClientLName", "")
    If MessageOn = -1 And lb_GoodSearch = False Then
        ' gs_Client_CusLabels(0) supplies the word used for a client in the message.
        ls_Msg = "That " & gs_Client_CusLabels(0) & " doesn't seem to be on file. If you have" & vbCrLf
        ls_Msg = ls_Msg & "set the filters, you can turn off the filters and then" & vbCrLf
        ls_Msg = ls_Msg & "try again." & vbCrLf
        MessageBox.Show(ls_Msg, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' This reads as (ActiveRow Is Nothing) = False. When a row is active, the search box is
        ' set back to that row's ClientID so it matches the current selection.
        If gridClient.ActiveRow Is Nothing = False Then
            CType(TB.Tools("kSearch"), TextBoxTool).Text = gridClient.ActiveRow.Cells("ClientID").Text
        End If


    End If
End Sub

''' <summary>
''' Runs each time gridRHReceived gets a new data source. It hides the key and memo columns, orders
''' Pay Date, Billed and Paid, and shows both amounts as read-only currency formatted with
''' BQNumberFormatInfo.
''' </summary>
Private Sub gridRHReceived_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridRHReceived.InitializeLayout
    With gridRHReceived.DisplayLayout.Bands(0)
        .Columns("TransactionID").Hidden = True
        .Columns("ProjectID").Hidden = True
        .Columns("ClientID").Hidden = True
        .Columns("TransactionMemo").Hidden = True

        .Columns("PayDate").Header.Caption = "Pay Date"
        .Columns("PayDate").Header.VisiblePosition = 0
        .Columns("PayDate").Width = 120
        .Columns("PayDate").CellActivation = Activation.NoEdit
        .Columns("PayDate").Header.Appearance.TextHAlign = HAlign.Center
        .Columns("PayDate").CellAppearance.TextHAlign = HAlign.Center

        .Columns("TransactionInvBillAmt").Header.Caption = "Billed"
        .Columns("TransactionInvBillAmt").Header.VisiblePosition = 1
        .Columns("TransactionInvBillAmt").Format = "c"
        .Columns("TransactionInvBillAmt").FormatInfo = BQNumberFormatInfo
        .Columns("TransactionInvBillAmt").Width = 190
        .Columns("TransactionInvBillAmt").CellActivation = Activation.NoEdit
        .Columns("TransactionInvBillAmt").Header.Appearance.TextHAlign = HAlign.Right
        .Columns("TransactionInvBillAmt").CellAppearance.TextHAlign = HAlign.Right

        .Columns("TransactionPayAmtApplied").Header.Caption = "Paid"
        .Columns("TransactionPayAmtApplied").Header.VisiblePosition = 2
        .Columns("TransactionPayAmtApplied").Format = "c"
        .Columns("TransactionPayAmtApplied").FormatInfo = BQNumberFormatInfo
        .Columns("TransactionPayAmtApplied").Width = 190
        .Columns("TransactionPayAmtApplied").CellActivation = Activation.NoEdit
        .Columns("TransactionPayAmtApplied").Header.Appearance.TextHAlign = HAlign.Right
        .Columns("TransactionPayAmtApplied").CellAppearance.TextHAlign = HAlign.Right

    End With

    gp_SetColorScheme(sender, True, False, True, False, 10, 0)
    gridRHReceived.DisplayLayout.Override.SelectTypeRow = SelectType.Extended

    ' Summaries are added only once, so rebinding the grid does not stack a second set of totals.
    If gridRHReceived.DisplayLayout.Bands(0).Summaries.Count > 0 Then Exit Sub
    Dim ls_SelectedColumns As String = "TransactionInvBillAmt,TransactionPayAmtApplied"

    gp_SetGridSummary(ls_SelectedColumns, gridRHReceived, False, "TransactionInvBillAmt,TransactionPayAmtApplied")
End Sub

''' <summary>
''' A row with a parent is a project row, and its first cell becomes the project ID before the
''' refresh. A client row clears the project ID and refreshes only when fb_skipEmployeeControl is
''' True.
''' </summary>
Private Sub gridClient_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridClient.AfterRowActivate

    Dim lGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow = gridClient.ActiveRow
    If lGridRow.HasParent Then
        txtProjID.Text = gridClient.ActiveRow.Cells(0).Text.Trim()
        txtProjID.ForeColor = Color.Black
        txtProjID.Font = New Font("'Microsoft Sans Serif", 8.0!, GraphicsUnit.Point)

        cmdRefresh_Click()
        btnRetInvoice.Enabled = True
    Else
        txtProjID.Text = ""

        If fb_skipEmployeeControl = True Then
            cmdRefresh_Click()
        End If

        ' For a client row, btnRetInvoice is enabled only when the client has at least one project
        ' row under it.
        If lGridRow.HasChild Then
            btnRetInvoice.Enabled = True
        Else
            btnRetInvoice.Enabled = False
        End If
    End If

End Sub

''' <summary>
''' Sets up the retainer-used grid as read-only columns: ID, Invoice #, Inv Date, Inv Amount and
''' Applied, with both amounts shown as currency.
''' </summary>
Private Sub gridRHUsed_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridRHUsed.InitializeLayout

    Dim ProjectId As String = txtProjID.Text.Trim

    With gridRHUsed.DisplayLayout.Bands(0)
        .Columns("ProjectID").Header.Caption = "ID"
        .Columns("ProjectID").Header.Appearance.TextHAlign = HAlign.Center
        .Columns("ProjectID").CellAppearance.TextHAlign = HAlign.Center
        .Columns("ProjectID").Header.VisiblePosition = 0
        .Columns("ProjectID").Width = 170
        .Columns("ProjectID").CellActivation = Activation.NoEdit

        .Columns("TransactionInvNum").Header.Caption = "Invoice #"
        .Columns("TransactionInvNum").Header.Appearance.TextHAlign = HAlign.Center
        .Columns("TransactionInvNum").CellAppearance.TextHAlign = HAlign.Center
        .Columns("TransactionInvNum").Header.VisiblePosition = 1
        .Columns("TransactionInvNum").Width = 170
        .Columns("TransactionInvNum").CellActivation = Activation.NoEdit

        .Columns("InvoiceDate").Header.Caption = "Inv Date"
        .Columns("InvoiceDate").Header.Appearance.TextHAlign = HAlign.Center
        .Columns("InvoiceDate").CellAppearance.TextHAlign = HAlign.Center
        .Columns("InvoiceDate").Header.VisiblePosition = 2
        .Columns("InvoiceDate").Width = 115
        .Columns("InvoiceDate").CellActivation = Activation.NoEdit

        .Columns("TransactionInvBillAmt").Header.Caption = "Inv Amount"
        .Columns("TransactionInvBillAmt").Header.Appearance.TextHAlign = HAlign.Right
        .Columns("TransactionInvBillAmt").CellAppearance.TextHAlign = HAlign.Right
        .Columns("TransactionInvBillAmt").Header.VisiblePosition = 3
        .Columns("TransactionInvBillAmt").Width = 170
        .Columns("TransactionInvBillAmt").CellActivation = Activation.NoEdit

        .Columns("TransactionInvBillAmt").Format = "c"
        .Columns("TransactionInvBillAmt").FormatInfo = BQNumberFormatInfo

        .Columns("InvRetainerAmtApplied").Header.Caption = "Applied"
        .Columns("InvRetainerAmtApplied").Header.Appearance.TextHAlign = HAlign.Right
        .Columns("InvRetainerAmtApplied").CellAppearance.TextHAlign = HAlign.Right
        .Columns("InvRetainerAmtApplied").Header.VisiblePosition = 4
        .Columns("InvRetainerAmtApplied").Width = 170
        .Columns("InvRetainerAmtApplied").CellActivation = Activation.NoEdit

        .Columns("InvRetainerAmtApplied").Format = "c"
        .Columns("InvRetainerAmtApplied").FormatInfo = BQNumberFormatInfo


        ' Some data sources bound to this grid have no PayID column, so the exception from hiding
        ' it is swallowed and the layout carries on.
        Try
            .Columns("PayID").Hidden = True
        Catch ex As Exception

        End Try

    End With

    gp_SetColorScheme(sender, True, False, False, False, 10, 0)

    ' As for the received grid, totals are added only the first time the grid is laid out.
    If gridRHUsed.DisplayLayout.Bands(0).Summaries.Count > 0 Then Exit Sub
    Dim ls_SelectedColumns As String = "InvRetainerAmtApplied,TransactionInvBillAmt"

    gp_SetGridSummary(ls_SelectedColumns, gridRHUsed, False, "InvRetainerAmtApplied,TransactionInvBillAmt")

End Sub

''' <summary>
''' Builds the received list from two sources in one table named RetRec. The first is payment
''' transactions with a nonzero applied amount and TransactionInvNum '0'; the second is billed rows
''' from RetainerHistory. The method exits early only when both IDs are blank.
''' </summary>
Private Sub fp_gridRHReceived()
    Try

        Dim acmd As OleDbDataAdapter
        Dim ds As DataSet
        Dim ls_sql As String
        Dim datareader As OleDbDataReader
        Dim dbcmd As OleDbCommand
        Dim dr As DataRow
        Dim ProjectID As String = txtProjID.Text.Trim
        Dim ClientID As String = txtCliID.Text.Trim

        If ProjectID = "" And ClientID = "" Then
            Exit Sub
        End If

        ds = New DataSet()
        gp_cnGlobal(True)

        ls_sql = "SELECT Payment.PayDate, TransactionTable.TransactionPayAmtApplied, TransactionTable.TransactionInvBillAmt, TransactionTable.TransactionID, TransactionTable.ProjectID, TransactionTable.ClientID, TransactionTable.TransactionMemo "
        ls_sql = ls_sql & "FROM TransactionTable INNER JOIN Payment ON TransactionTable.PayID = Payment.PayID "
        ls_sql = ls_sql & "WHERE (((TransactionTable.TransactionPayAmtApplied)<>0) "
        ls_sql = ls_sql & "AND ((TransactionTable.ClientID)=?) AND "
        ls_sql = ls_sql & "((TransactionTable.TransactionInvNum)='0'))"

        ' With a project ID, the query is limited to that project. Otherwise, with security on, a
        ' user other than SUPERVISOR and fb_skipEmployeeControl False, it is limited to the
        ' projects returned by GetEmployeeControlProjects.
        If ProjectID <> "" Then
            ls_sql = ls_sql & " AND (TransactionTable.ProjectID = ?)"
        ElseIf fb_skipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
            ls_sql = ls_sql & " AND (TransactionTable.ProjectID in ( " & GetEmployeeControlProjects() & "))"
        End If

        ls_sql = ls_sql & ";"

        acmd = New OleDbDataAdapter(ls_sql, cnGlobal)
        ' OleDb parameters are matched by position, not by name, so ClientID must be added before
        ' ProjectID to match the order of the ? marks.
        acmd.SelectCommand.Parameters.AddWithValue("?", ClientID)
        If ProjectID <> "" Then
            acmd.SelectCommand.Parameters.AddWithValue("?", ProjectID)
        End If
        acmd.Fill(ds, "RetRec")

        ' RetainerHistory rows are appended into the same RetRec table. If this query fails, the
        ' grid still shows the payment rows.
        Try

            'get retainer history billed
            ls_sql = "SELECT TransactionID, ProjectID, ClientID, InvoiceDate, TransactionInvBillAmt, TransactionMemo  FROM RetainerHistory "
            ls_sql = ls_sql & "WHERE (ClientID = ?) "

            If ProjectID <> "" Then
                ls_sql = ls_sql & "AND (ProjectID = ?)"
            ElseIf fb_skipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ls_sql = ls_sql & " AND (ProjectID in ( " & GetEmployeeControlProjects() & "))"
            End If

            ls_sql = ls_sql & ";"

            dbcmd = New OleDbCommand(ls_sql, cnGlobal)
            dbcmd.Parameters.AddWithValue("?", ClientID)
            If ProjectID <> "" Then
                dbcmd.Parameters.AddWithValue("?", ProjectID)
            End If
            datareader = dbcmd.ExecuteReader()

            Do While datareader.Read

                dr = ds.Tables("RetRec").NewRow()
                dr("TransactionID") = datareader("TransactionID")
                dr("ProjectID") = datareader("ProjectID")
                dr("ClientID") = datareader("ClientID")
                ' InvoiceDate is stored in the PayDate column so billed and paid rows share one
                ' date column. TransactionPayAmtApplied stays empty for these rows, so their Paid
                ' cell is blank.
                dr("PayDate") = datareader("InvoiceDate")
                dr("TransactionInvBillAmt") = datareader("TransactionInvBillAmt")
                dr("TransactionMemo") = datareader("TransactionMemo")
                ds.Tables("RetRec").Rows.Add(dr)

            Loop

            datareader.Close()
            dbcmd.Dispose()

        Catch ex As Exception
            'NO BILLS!
        End Try

        ' Binding the new table raises gridRHReceived_InitializeLayout, which hides and formats
        ' the columns.
        gridRHReceived.DataSource = ds.Tables("RetRec")
        gridRHReceived.Refresh()

    Catch ex As Exception
        gp_ExceptionHandler(ex, False, True)
    Finally

    End Try

End Sub

    ''' <summary>
    ''' Returns SQL text for use inside an IN (...) clause, not a list of IDs. Single quotes in
    ''' gs_UserID are doubled, so ab'c becomes ab''c inside the literal.
    ''' </summary>
    Private Function GetEmployeeControlProjects() As String
        Return "SELECT ProjectID " & _
        " FROM Project " & _
        "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC " & _
        "ON Project.ProjectID = EC.ControlID "
    End Function

End Class
