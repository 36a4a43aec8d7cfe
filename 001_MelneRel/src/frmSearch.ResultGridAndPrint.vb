' Drives the results half of the search form. It lays out the read-only results grid, lets the
' user jump from the selected row to the invoice review or payment form, prints the results
' through a report chosen by the searched table, and exports them to Excel. Before a target form
' is shown, its filter preferences are written with gp_SetRegistryPrefs, and only then is the form
' refreshed or loaded, so that order of calls matters. Small handlers also tie each find text box
' to its checkbox, block some keystrokes, and switch the window between its filter and results
' layouts.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region


#Region "Set Navigation of Find to Opened Form "

    ''' <summary>
    ''' Picks the destination form from the active row of gridDetails. An empty PayID opens invoice
    ''' review filtered to that invoice, and any other value opens the payment form on that payment.
    ''' The row is read without a Nothing check, so an active row must exist before this is called.
    ''' </summary>
    Private Sub fp_GetTransInfo()
        Dim strinvoicenumber As String
        Dim strprojectid As String
        Dim stClientID As String
        Dim strFormName As String
        Dim strFormKey As String
        Dim strSectionName As String

        Dim strPayid As String = gridDetails.ActiveRow.Cells("PayID").Text
        Select Case strPayid
            Case ""  ' Look for the Invoice form

                ' Default to filtering on the Invoice Association
                strFormName = "FRMINVREV"
                strFormKey = "INVNO"
                ' Appending "" ensures a string, never Nothing, is stored under INVNO.
                strinvoicenumber = gridDetails.ActiveRow.Cells("Invoice_Number").Text & ""
                gp_SetRegistryPrefs(strFormName, strFormKey, strinvoicenumber)

                strSectionName = "chkInvoice"
                ' The integer 1 is converted to the string "1" by this assignment, so the
                ' chkInvoice flag is stored as "1".
                strinvoicenumber = 1
                gp_SetRegistryPrefs(strFormName, strSectionName, strinvoicenumber)
                ' Each following pair clears one filter value and stores "0" in its check flag. Of
                ' the flags written here, only chkInvoice ends up on, so the invoice form's other
                ' filters cannot hide the chosen invoice.
                strSectionName = "PROJECTSSEL"
                strFormKey = ""
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkProj"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "CLIENT"
                strFormKey = ""
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkCli"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "PROJMAN"
                strFormKey = ""
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkPM"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "PROJGRP"
                strFormKey = ""
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkPG"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "CLIENTGRP"
                strFormKey = ""
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkCG"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "DATEFROM"
                strFormKey = ""
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "DATETO"
                strFormKey = ""
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkDated"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)


                ' These status and print-state flags are also zeroed, so an invoice is not
                ' excluded by a leftover status filter.
                strSectionName = "chkiso"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkisc"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkunprinted"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkprinted"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)
                strSectionName = "chkDraftInv"
                strFormKey = 0
                gp_SetRegistryPrefs(strFormName, strSectionName, strFormKey)

                ' The preferences above must already be written when cmdRefresh_Click runs,
                ' because the refresh is what makes the invoice form apply them. A minimized
                ' instance is restored first so the result is visible.
                With frmInvRev.DefInstance
                    .MdiParent = frmMain.DefInstance
                    If .WindowState = FormWindowState.Minimized Then
                        .WindowState = FormWindowState.Normal
                    End If
                    .Show()
                    .BringToFront()
                    .cmdRefresh_Click()
                End With

            Case Else   ' Look for the Payments Form

                ' The client is derived from the row's project. When ProjectID is empty no query
                ' runs, stClientID stays Nothing, and that is what gets written under TXTCLIENT.
                strprojectid = gridDetails.ActiveRow.Cells("ProjectID").Text & ""
                If strprojectid <> "" Then
                    Dim strSQL As String
                    ' Single quotes are doubled so the ID stays inside the SQL literal: an ID of
                    ' AB'1 becomes 'AB''1'.
                    strSQL = "SELECT ClientID FROM Project " & "WHERE ProjectID = '" & Replace(strprojectid, "'", "''") & "'"
                    stClientID = gf_ExecuteQueryScalar(strSQL)
                End If
                ' Assume filtering on the Payments Association
                strFormName = "FRMPAYMENT"
                ' The payment form is primed with the client, a view-by mode of "Client" and the
                ' project, so its payment list includes the selected payment.
                strFormKey = "TXTCLIENT"
                gp_SetRegistryPrefs(strFormName, strFormKey, stClientID)
                strFormKey = "CMBVIEWBY"
                strSectionName = "Client"

                gp_SetRegistryPrefs(strFormName, strFormKey, strSectionName)
                strFormKey = "CMBPROJ"
                gp_SetRegistryPrefs(strFormName, strFormKey, strprojectid)

                With frmPayment.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                    ' After the row's PayID is placed in cmbPay, the AfterCloseUp handler is
                    ' called directly. This runs the same loading code that a user's pick from the
                    ' dropdown would trigger.
                    .cmbPay.Focus()
                    .cmbPay.Value = gridDetails.ActiveRow.Cells("PayID").Value
                    .cmbPay_AfterCloseUp(.cmbPay, System.EventArgs.Empty)
                End With

        End Select
    End Sub

#End Region

#Region "Set Focus on Checkbox when text written in text box"

    ''' <summary>
    ''' One handler serves all five find boxes and maps each box to its checkbox by control name.
    ''' Text that is only spaces trims to length 0, so "   " leaves the box unchecked.
    ''' </summary>
    Private Sub txtFind1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFind1.TextChanged, txtFind2.TextChanged, txtFind3.TextChanged, txtFind5.TextChanged, txtFind4.TextChanged
        Dim blnChecked As Boolean = False

        If CType(sender, TextBox).Text.Trim.Length > 0 Then
            blnChecked = True
        End If
        Select Case CType(sender, TextBox).Name
            Case "txtFind1"
                chk1.Checked = blnChecked
            Case "txtFind2"
                chk2.Checked = blnChecked
            Case "txtFind3"
                chk3.Checked = blnChecked
            Case "txtFind4"
                chk4.Checked = blnChecked
            Case "txtFind5"
                chk5.Checked = blnChecked
        End Select
    End Sub

    ''' <summary>
    ''' Choosing a field turns on optOne. Closing the dropdown with no row selected changes nothing.
    ''' </summary>
    Private Sub cmbField_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField.AfterCloseUp
        If cmbField.SelectedRow Is Nothing Then
            Exit Sub
        Else
            optOne.Checked = True
        End If
    End Sub

#End Region

#Region "Close Button"
    Private Sub cmdClose_Click()
        Me.Close()
    End Sub
#End Region

#Region "Help "

    ''' <summary>
    ''' Opens help topic 84 for this form. Any failure goes to the shared handler instead of
    ''' escaping the click.
    ''' </summary>
    Private Sub cmdHelp_Click()
        Try
            gp_ShowHelp(84, Me)
        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

#End Region

#Region "Clear Button for Find page"
    ''' <summary>
    ''' Clearing the text boxes also unchecks chk1 to chk5, because each assignment raises
    ''' txtFind1_TextChanged with empty text. The match combos return to "Any Part of Field".
    ''' </summary>
    Private Sub cmdClear_Click()
        txtFind1.Text = ""
        txtFind2.Text = ""
        txtFind3.Text = ""
        txtFind4.Text = ""
        txtFind5.Text = ""

        cmbField.Text = ""
        cmbMatch1.Text = "Any Part of Field"
        cmbMatch2.Text = "Any Part of Field"
        cmbMatch3.Text = "Any Part of Field"
        cmbMatch4.Text = "Any Part of Field"
        cmbMatch5.Text = "Any Part of Field"
    End Sub
#End Region

#Region "Grid Layout"

    ''' <summary>
    ''' Makes the results grid read-only, selects whole rows on click and allows multi-column
    ''' sorting from the headers. On Error Resume Next lets a column missing from the current table
    ''' be skipped without stopping the rest. Hidden columns such as PayID, ProjectID's neighbours
    ''' and Invoice_Number stay in the data, so fp_GetTransInfo can still read them.
    ''' </summary>
    Private Sub gridDetails_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridDetails.InitializeLayout
        'Set color scheme
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout

            .Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            .Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            On Error Resume Next
            With gridDetails.DisplayLayout.Bands(0)
                .Columns("PayID").Hidden = True
                .Columns("TransactionID").Hidden = True
                .Columns("Client_ContactID").Hidden = True
                .Columns("Transaction_Date").Hidden = True
                .Columns("Invoice_Status").Hidden = True
                .Columns("Is_Joint_Invoice").Hidden = True
                .Columns("Is_ManualInvoice").Hidden = True
                .Columns("ID").Hidden = True
            End With
            Call fp_setCoulmnName(e)

        End With
    End Sub
    ''' <summary>
    ''' Replaces underscores in known column keys with readable captions. Because of On Error Resume
    ''' Next, a key that is absent from the current result set is skipped and the remaining captions
    ''' are still applied. Payment_Date is the one column shown under a shortened caption, "Pay
    ''' Date".
    ''' </summary>
    Private Sub fp_setCoulmnName(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        With e.Layout
            On Error Resume Next
            With .Bands(0)
                .Columns("Bill_Amount").Header.Caption = "Bill Amount"


                .Columns("Invoice_Number").Header.Caption = "Invoice Number"
                .Columns("Retainer_Amount_Applied").Header.Caption = "Retainer Amount Applied"
                .Columns("Invoice_Status").Header.Caption = "Invoice Status"
                .Columns("Is_Joint_Invoice").Header.Caption = "Is Joint Invoice"
                .Columns("Is_ManualInvoice").Header.Caption = "Is Manual Invoice"
                .Columns("Pay_Amount_Applied").Header.Caption = "Pay Amount Applied"
                .Columns("Service_Amount").Header.Caption = "Service Amount"
                .Columns("Expense_Amount").Header.Caption = "Expense Amount"
                .Columns("Service_Tax_Amount").Header.Caption = "Service Tax Amount"
                .Columns("Expense_Tax_Amount").Header.Caption = "Expense Tax Amount"
                .Columns("Cost_Rate").Header.Caption = "Cost Rate"
                .Columns("Bill_Rate").Header.Caption = "Bill Rate"
                .Columns("Fee_Schedule").Header.Caption = "Fee Schedule"
                .Columns("Misc_Amount").Header.Caption = "Misc Amount"
                .Columns("Expense_Fee_Schedule").Header.Caption = "Expense Fee Schedule"
                .Columns("First_Name").Header.Caption = "First Name"
                .Columns("Last_Name").Header.Caption = "Last Name"
                .Columns("Work_Phone").Header.Caption = "Work Phone"
                .Columns("Home_Fax").Header.Caption = "Home Fax"
                .Columns("Home_Phone").Header.Caption = "Home Phone"
                .Columns("Contact_Phone").Header.Caption = "Contact Phone"
                .Columns("Home_Phone").Header.Caption = "Home Phone"
                .Columns("Home_Fax").Header.Caption = "Home Fax"
                .Columns("Charge_Amount").Header.Caption = "Charge Amount"
                .Columns("Bill_Rate").Header.Caption = "Bill Rate"
                .Columns("OT_Multiplier").Header.Caption = "OT Multiplier"
                .Columns("Direct_Multiplier").Header.Caption = "Direct Multiplier"
                .Columns("Expense_GroupID").Header.Caption = "Expense GroupID"
                .Columns("Activity_GroupID").Header.Caption = "Activity GroupID"
                .Columns("Minimum_Hours").Header.Caption = "Minimum Hours"
                .Columns("Payment_Amount").Header.Caption = "Payment Amount"
                .Columns("Payment_Date").Header.Caption = "Pay Date"
                .Columns("Payment_Method").Header.Caption = "Payment Method"
                .Columns("Client_ContactID").Header.Caption = "Client ContactID"
                .Columns("Fee_Schedule").Header.Caption = "Fee Schedule"
                .Columns("Expense_Fee_Schedule").Header.Caption = "Expense Fee Schedule"
                .Columns("Contract_Amount").Header.Caption = "Contract Amount"
                .Columns("Contract_Type").Header.Caption = "Contract Type"
                .Columns("TE_Date").Header.Caption = "TE Date"
                .Columns("B_Hours").Header.Caption = "B Hours"
                .Columns("A_Hours").Header.Caption = "A Hours"
                .Columns("Bill_Rate").Header.Caption = "Bill Rate"
                .Columns("Project_Name").Header.Caption = "Project Name"
                .Columns("Client_ContactID").Header.Caption = "Client ContactID"
                .Columns("Transaction_Date").Header.Caption = "Transaction Date"
                .Columns("Invoice_Date").Header.Caption = "Invoice Date"
            End With
        End With


    End Sub
#End Region

#Region "Print and Close Button"

    ''' <summary>
    ''' Prints nothing when the grid is empty. Otherwise the report file is gs_ReportDir plus a path
    ''' chosen by gs_Table. blnIsEstimate and blnIsSub pick between variants, and Payment and
    ''' TransactionTable share one report. The wait cursor is reset in Finally, so it is restored
    ''' even after an exception.
    ''' </summary>
    Private Sub cmdPrint_Click()
        Dim vbStartPage(), vbEndPage() As String


        Cursor.Current = Cursors.WaitCursor
        Try
            Dim strReport As String

            If gridDetails.Rows.Count > 0 Then
                strReport = gs_ReportDir

                Select Case gs_Table
                    Case "Activity"
                        strReport &= "Activity\Activity Codes Master File.rpt"
                    Case "Budget"
                        If blnIsEstimate Then
                            strReport &= "Project\Project Estimate.rpt"
                        Else
                            strReport &= "Project\Project Budget.rpt"
                        End If
                    Case "Client"
                        strReport &= "Client\Client List.rpt"
                    Case "ClientContact"
                        strReport &= "Client\Client Contact List.rpt"
                    Case "Employee"
                        If blnIsSub Then
                            strReport &= "Employee\Vendor.rpt"
                        Else
                            strReport &= "Employee\Employee Master File(detail).rpt"
                        End If
                    Case "Expense"
                        strReport &= "Expense\Expense Codes.rpt"
                    Case "ExpenseLog"
                        strReport &= "Project\Project Expense.rpt"
                    Case "FeeScheduleDetail"
                        strReport &= "Billing\Fee Schedule List.rpt"
                    Case "Payment"
                        strReport &= "Billing\Account Transaction.rpt"
                    Case "Project"
                        strReport &= "Project\Project List.rpt"
                    Case "TimeEntry"
                        strReport &= "Project\Project Time Records.rpt"
                    Case "TransactionTable"
                        strReport &= "Billing\Account Transaction.rpt"
                End Select


                ' f_strPrintCriteria is passed through as the report's selection criteria.
                gp_PrintReport("PV", strReport, f_strPrintCriteria, 0, vbStartPage, vbEndPage, "", True, "", False)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region


#Region "Move from FindList Table to FindList Details and back"

    Private Sub cmbField_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField.KeyDown
    End Sub

    ''' <summary>
    ''' When Tab or Return is pressed on the first row while the first visible column is active, the
    ''' Load tool is enabled. In every case the key is then passed to gp_GridNavigation. With no
    ''' active cell the method exits first, so that key gets no navigation either.
    ''' </summary>
    Private Sub gridDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridDetails.KeyDown
        If gridDetails.ActiveCell Is Nothing Then Exit Sub

        With gridDetails
            If .ActiveRow Is .GetRow(ChildRow.First) And _
                (e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Return) Then
                If .ActiveCell.Column.Index = _
                    .ActiveCell.Column.GetRelatedVisibleColumn _
                    (VisibleRelation.First).Index Then
                    TB.Tools("kLoad").SharedProps.Enabled = True
                End If
            End If
        End With
        gp_GridNavigation(sender, e)

    End Sub

    ''' <summary>
    ''' Tab on the first row of the tables grid moves focus to the first find box. Other keys are
    ''' left unhandled here.
    ''' </summary>
    Private Sub gridTables_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridTables.KeyDown
        If gridTables.ActiveCell Is Nothing Then Exit Sub

        With gridTables
            If .ActiveRow Is .GetRow(ChildRow.First) And e.KeyCode = Keys.Tab Then
                txtFind1.Focus()
            End If
        End With
    End Sub

#End Region

#Region "Find KeyPress"

    ''' <summary>
    ''' Typed apostrophes (39) and commas (44) are marked handled, so they never reach any of the
    ''' five find boxes.
    ''' </summary>
    Private Sub txtFind1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFind1.KeyPress, txtFind2.KeyPress, txtFind3.KeyPress, txtFind5.KeyPress, txtFind4.KeyPress
        If Asc(e.KeyChar) = 39 Or Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Assign Tool tips"

    ''' <summary>
    ''' Switches back to the compact filter layout. The current results-view geometry is saved under
    ''' Me.Name &amp; "Search", and the filter-view position is read from the Me.Name section, so
    ''' the two layouts are remembered separately. When nothing has been saved, the defaults of "0"
    ''' put the form at the top-left corner.
    ''' </summary>
    Private Sub cmdNewSearch_Click()
        gf_SaveRegSetting("BQ90", Me.Name & "Search", "Top", Me.Top)
        gf_SaveRegSetting("BQ90", Me.Name & "Search", "Left", Me.Left)
        gf_SaveRegSetting("BQ90", Me.Name & "Search", "Width", Me.Width)
        gf_SaveRegSetting("BQ90", Me.Name & "Search", "Height", Me.Height)
        Me.Width = 624
        Me.Height = 446

        Me.Left = CType(gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), Integer)
        Me.Top = CType(gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), Integer)

        ' The filter view is a fixed 624 by 446 window. Resizing is turned off here, and the
        ' grid-dependent tools are disabled until a new result set exists.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide

        gbSearch.Visible = False
        gridTables.Visible = True
        gbFilters.Visible = True
        With TB
            .Tools("kLoad").SharedProps.Enabled = False
            .Tools("kPrint").SharedProps.Enabled = False
            .Tools("kClear").SharedProps.Enabled = True
            .Tools("kNewSearch").SharedProps.Enabled = False
            .Tools("kAutoFit").SharedProps.Enabled = False
            .Tools("kGridFit").SharedProps.Enabled = False
            .Tools("kBestFit").SharedProps.Enabled = False
        End With

        txtFind1.Focus()
        txtFind1.SelectAll()

    End Sub

    ''' <summary>
    ''' Sets the toolbar tooltips. Because every assignment is inside one Try with an empty Catch, a
    ''' failure on one tool key silently skips the tooltips after it.
    ''' </summary>
    Private Sub fp_AssignToolTipsSrcForm()
        Try
            With TB
                .Tools("kClose").SharedProps.ToolTipText = "Closes the Find screen"
                .Tools("kFind").SharedProps.ToolTipText = "Initiate the Find"
                .Tools("kClear").SharedProps.ToolTipText = "Clears the text"
                .Tools("kNewSearch").SharedProps.ToolTipText = "Returns to the Initial Find screen"
                .Tools("kLoad").SharedProps.ToolTipText = "Displays the found records in actual form"
                .Tools("kPrint").SharedProps.ToolTipText = "Displays a preview of Find results grid"
                .Tools("kHelp").SharedProps.ToolTipText = "Help for Find"
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After a re-sort, scrolls the first row into view so the top of the newly ordered list is
    ''' shown.
    ''' </summary>
    Private Sub gridTables_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridTables.AfterSortChange
        If gridTables.Rows.Count > 0 Then
            gridTables.ActiveRowScrollRegion.ScrollRowIntoView(gridTables.Rows(0))
        End If
    End Sub

#End Region

#Region "Excel Export "
    ''' <summary>
    ''' Exports gridDetails with gp_SendToExcel, which returns a file path. An empty path means
    ''' there is nothing to open; otherwise gp_Navigate opens the file.
    ''' </summary>
    Private Sub lblSeacrch_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSeacrch.LinkClicked
        Dim sFile As String
        sFile = gp_SendToExcel(gridDetails)
        If sFile <> "" Then
            gp_Navigate(Me, sFile)
        End If
    End Sub
#End Region

End Class
