' Partial form code for the client screen. It loads a client's contacts into a grid and builds the
' client's transaction history from one UNION query, sorted by invoice. It also handles memo
' editing and the memo show/hide layout, and saves window, grid and toolbar settings when the form
' closes. Two flags carry state between handlers: bMemoChanged is set on every memo keystroke and
' cleared once the memo is written back on Leave. fb_isMouseDown is raised between mouse down and
' up so selection-change handling waits while a mouse selection is in progress.
Option Strict Off
Option Explicit On
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------
    'Database communication objects, tables and views.
    '------------------------------------------------------

    'Used in populating the Contact grid

    'Set whenever the memo text has been changed

    Private Sub cboTerms_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cboTerms.RowSelected
        ' A row picked while fi_AddNew is non-zero does not set blnTermChanged; only selections on
        ' an existing record mark the terms as changed.
        If fi_AddNew = 0 Then
            blnTermChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the contact grid for fv_ClientID. If the ID is empty, nothing runs and the grid
    ''' keeps whatever source it had. Any exception goes to gp_ExceptionHandler, and the cursor is
    ''' reset in Finally on every path.
    ''' </summary>
    Sub subPopulateGrid()
        Try
            If fv_ClientID <> "" Then
                Dim sSelect As String = "SELECT ClientContact.CliConID, ClientContact.CliConLName, ClientContact.CliConFName "
                sSelect = sSelect & "FROM ClientContact "
                ' OleDb binds parameters by position, so the single "?" takes the one value added
                ' below; the "@ClientID" name is only a label.
                sSelect = sSelect & "WHERE ClientID = ?;"
                daClieContact = New System.Data.OleDb.OleDbDataAdapter(sSelect, cnGlobal)
                daClieContact.SelectCommand.Parameters.AddWithValue("@ClientID", fv_ClientID)
                dsCliContact = New DataSet

                'set the datasource to nothing
                gridClientContact.DataSource = Nothing
                If Not (dsCliContact.Tables("Contact") Is Nothing) Then
                    dsCliContact.Tables("Contact").Rows.Clear()
                End If
                ' Fill creates the "Contact" table in the fresh DataSet, with the three selected
                ' columns that the grid layout handler formats by name.
                daClieContact.Fill(dsCliContact, "Contact")
                ' The grid is unbound just above, so a client with no contacts leaves it empty
                ' instead of showing the previous client's rows.
                If dsCliContact.Tables("Contact").Rows.Count > 0 Then
                    gridClientContact.DataSource = dsCliContact.Tables("Contact")
                End If
            End If
        Catch excep As System.Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub gridClientContact_DoubleClickRow(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridClientContact.DoubleClickRow
        fp_PopupContactWindow()
    End Sub

    Private Sub gridClientContact_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridClientContact.InitializeLayout
        ' Column keys must match the aliases in the contact SELECT. Display order is ID, Last
        ' Name, First Name.
        With gridClientContact.DisplayLayout.Bands(0)
            .Columns("CliConID").Header.Caption = "ID"
            .Columns("CliConID").Header.VisiblePosition = 0
            .Columns("CliConID").Width = 50
            .Columns("CliConLName").Header.Caption = "Last Name"
            .Columns("CliConLName").Header.VisiblePosition = 1
            .Columns("CliConLName").Width = 100
            .Columns("CliConFName").Header.Caption = "First Name"
            .Columns("CliConFName").Header.VisiblePosition = 2
            .Columns("CliConFName").Width = 100
        End With

        ' The grid is read-only with single-row selection: cell clicks select the whole row, and
        ' updates and deletes are off.
        With gridClientContact.DisplayLayout.Override
            .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Show
        End With

        'Set the color scheme to the grid
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        'Restore previous grid column settings (order and column width)
        GetRegistrySettings.gp_GetPreferences(Me.Name, gridClientContact, gridClientContact.DisplayLayout.Bands(0).Columns.Count, False, False)
        ' The view style is set after the stored preferences are applied, so this value is the one
        ' the grid ends up with.
        gridClientContact.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand
    End Sub
    '*******************************************************************************
    '* Procedure: cboClientMgr_Leave
    '*    Purpose: To avoid filling a value in CBO into the bounds, when nothing selected.
    '*       Date: 10/4/2007
    '*******************************************************************************
    Private Sub cboClientMgr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClientMgr.Leave
        ' sender is late bound, which Option Strict Off allows. Text is cleared only when no list
        ' row is active, so typed text with no match is not kept.
        If sender.activeRow Is Nothing Then
            sender.text = ""
        End If
    End Sub
    ''' <summary>
    ''' Colors each client row by its Status cell, compared case-insensitively against "ACTIVE".
    ''' Active rows take the band's normal or alternate forecolor. Every other status, including an
    ''' empty one, is shown gray. Any exception is swallowed, so the row keeps its existing
    ''' appearance.
    ''' </summary>
    Private Sub gridClient_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridClient.InitializeRow
        Try
            If e.Row.Cells("Status").Value.ToString.ToUpper = "ACTIVE" Then
                If e.Row.IsAlternate Then
                    e.Row.Appearance.ForeColor = gridClient.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor
                Else
                    e.Row.Appearance.ForeColor = gridClient.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor
                End If
            Else
                ' "status <> active"
                e.Row.Appearance.ForeColor = Color.Gray
            End If
        Catch excep As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the transaction history for one client, or for one project of that client when
    ''' sProjectID is given. It unions seven SELECTs: invoices, payments, retainer applied, retainer
    ''' used, credits, debits and write-offs. All seven return the same seven columns, and the
    ''' result is bound to grdTransactionHistory through a view sorted by invoice and then date.
    ''' Errors appear in a message box and leave the grid's source unchanged.
    ''' </summary>
    Private Sub fp_FillHistoryGrid(ByVal sClientID As String, Optional ByVal sProjectID As String = "")

        Dim strTHSQL As String
        Dim strClientCriteria As String
        Dim dt As DataTable
        Dim n_view As DataView

        Try

            'if clientID is empty then leave
            If sClientID = "" Then
                ' An empty client ID leaves without building a query, so the history grid keeps
                ' its current rows.
                Exit Sub
            Else
                'bring the transactions associated with client ID or client ID & project ID
                If sProjectID = "" Then
                    ' Single quotes are doubled so the ID stays inside the SQL string literal,
                    ' e.g. O'Neil becomes 'O''Neil'.
                    strClientCriteria = " AND (TransactionTable.ClientID='" & sClientID.Replace("'", "''") & "') "
                Else
                    strClientCriteria = " AND (TransactionTable.ClientID='" & sClientID.Replace("'", "''") & "') AND (TransactionTable.ProjectID='" & sProjectID.Replace("'", "''") & "') "
                End If
            End If

            'First find out the invoices (with out payments) and add them to the
            'transaction history sql
            strTHSQL = "SELECT ' Invoice' AS TranType, TransactionTable.InvoiceDate AS TranDate, TransactionTable.TransactionInvNum AS Invoice, "
            ' Invoices are rows with no PayID and keep a positive billed amount. For example, a
            ' 500 invoice with a 200 payment gives rows of 500 and -200 under the same invoice
            ' number.
            strTHSQL = strTHSQL & "TransactionTable.TransactionInvBillAmt AS Amount, TransactionTable.ProjectID AS ProjectID, "
            strTHSQL = strTHSQL & "TransactionTable.TransactionID AS TranID, TransactionTable.ClientID "
            strTHSQL = strTHSQL & "FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID=Payment.PayID "
            ' strClientCriteria starts with " AND", so it is appended after the PayID test inside
            ' the same parenthesised condition.
            strTHSQL = strTHSQL & " WHERE (((TransactionTable.PayID) Is Null) " & strClientCriteria & " ) "
            strTHSQL = strTHSQL & " UNION "

            'Bringing in the payments along with the invoices
            strTHSQL = strTHSQL & "SELECT '.   Payment' AS TranType, Payment.PayDate AS TranDate, TransactionTable.TransactionInvNum AS Invoice, "
            ' Payments are negated so they offset the invoice amount in the same Amount column.
            strTHSQL = strTHSQL & "-1*TransactionTable.TransactionPayAmtApplied AS Amount, TransactionTable.ProjectID AS ProjectID, "
            strTHSQL = strTHSQL & "TransactionTable.PayID AS TranID, TransactionTable.ClientID "
            strTHSQL = strTHSQL & " FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
            ' PayMethod '3', '6' and '4' are left out here because the Credit, Debit and Writeoff
            ' branches below select exactly those codes. A row with method 'A' is not excluded, so
            ' it meets this branch and also the Retainer Used branch.
            strTHSQL = strTHSQL & " WHERE (((TransactionTable.PayID) Is Not Null) " & strClientCriteria & " ) AND (Payment.PayMethod<>'3') AND (Payment.PayMethod<>'6') AND (Payment.PayMethod<>'4')"

            'Retainer Applied
            strTHSQL = strTHSQL & "UNION "
            strTHSQL = strTHSQL & "SELECT '.   Retainer Applied' AS TranType, TransactionTable.InvoiceDate AS TranDate, TransactionTable.TransactionInvNum AS Invoice, "
            ' Retainer applied to an unpaid invoice is listed as a positive amount, and only when
            ' it is above zero.
            strTHSQL = strTHSQL & "TransactionTable.InvRetainerAmtApplied AS Amount, TransactionTable.ProjectID AS ProjectID, "
            strTHSQL = strTHSQL & "TransactionTable.TransactionID AS TranID, TransactionTable.ClientID "
            strTHSQL = strTHSQL & "FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID=Payment.PayID "
            strTHSQL = strTHSQL & " WHERE (((TransactionTable.PayID) Is Null) AND (TransactionTable.InvRetainerAmtApplied>0) " & strClientCriteria & " ) "

            'Applied Retainer
            strTHSQL = strTHSQL & " UNION "
            strTHSQL = strTHSQL & "SELECT '.   Retainer Used' AS TranType, Payment.PayDate AS TranDate, TransactionTable.TransactionInvNum AS Invoice, "
            ' Unlike payments, the retainer-used amount is not negated.
            strTHSQL = strTHSQL & "TransactionTable.TransactionPayAmtApplied AS Amount, TransactionTable.ProjectID AS ProjectID, "
            strTHSQL = strTHSQL & "TransactionTable.PayID AS TranID, TransactionTable.ClientID "
            strTHSQL = strTHSQL & " FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
            strTHSQL = strTHSQL & " WHERE ((Payment.PayMethod = 'A') AND ((TransactionTable.PayID) Is Not Null) " & strClientCriteria & " ) "


            'Bring three other bad debt related transactions (Credit, Debit, Write Off)
            'Credit
            strTHSQL = strTHSQL & " UNION "
            ' Credits, debits and write-offs share the payment shape: PayDate as the date, PayID
            ' as TranID and a negated applied amount. They differ only in TranType and the
            ' PayMethod code they match.
            strTHSQL = strTHSQL & "SELECT '.   Credit' AS TranType, Payment.PayDate AS TranDate, TransactionTable.TransactionInvNum AS Invoice, "
            strTHSQL = strTHSQL & "-1*TransactionTable.TransactionPayAmtApplied AS Amount, TransactionTable.ProjectID AS ProjectID, "
            strTHSQL = strTHSQL & "TransactionTable.PayID AS TranID, TransactionTable.ClientID "
            strTHSQL = strTHSQL & " FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
            strTHSQL = strTHSQL & " WHERE (((TransactionTable.PayID) Is Not Null) " & strClientCriteria & " ) AND (Payment.PayMethod='3')"

            'Debit
            strTHSQL = strTHSQL & " UNION "
            strTHSQL = strTHSQL & "SELECT '.   Debit' AS TranType, Payment.PayDate AS TranDate, TransactionTable.TransactionInvNum AS Invoice, "
            strTHSQL = strTHSQL & "-1*TransactionTable.TransactionPayAmtApplied AS Amount, TransactionTable.ProjectID AS ProjectID, "
            strTHSQL = strTHSQL & "TransactionTable.PayID AS TranID, TransactionTable.ClientID "
            strTHSQL = strTHSQL & " FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
            strTHSQL = strTHSQL & " WHERE (((TransactionTable.PayID) Is Not Null) " & strClientCriteria & " ) AND  (Payment.PayMethod='6')"

            'Write Off
            strTHSQL = strTHSQL & " UNION "
            strTHSQL = strTHSQL & "SELECT '.   Writeoff' AS TranType, Payment.PayDate AS TranDate, TransactionTable.TransactionInvNum AS Invoice, "
            strTHSQL = strTHSQL & "-1*TransactionTable.TransactionPayAmtApplied AS Amount, TransactionTable.ProjectID AS ProjectID, "
            strTHSQL = strTHSQL & "TransactionTable.PayID AS TranID, TransactionTable.ClientID "
            strTHSQL = strTHSQL & " FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
            strTHSQL = strTHSQL & " WHERE (((TransactionTable.PayID) Is Not Null) " & strClientCriteria & " ) AND  (Payment.PayMethod='4')"

            dt = New DataTable

            ' Whatever table gf_GetDataTable returns replaces the empty table created on the line
            ' above. When it returns Nothing, the grid is left bound as before.
            dt = gf_GetDataTable(strTHSQL, cnGlobal)
            If Not dt Is Nothing Then
                n_view = New DataView(dt)
                ' Sorting on Invoice then TranDate keeps each invoice's payments, retainers and
                ' adjustments together, in date order under that invoice.
                n_view.Sort = ("Invoice, TranDate")
                grdTransactionHistory.DataSource = n_view
            End If

        Catch myex As Exception
            MessageBox.Show(myex.Message)
        End Try

    End Sub

    Private Sub grdTransactionHistory_DoubleClickRow(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdTransactionHistory.DoubleClickRow
        ' When gvi_NumOfPaidUsers is exactly 1, the double-click only shows a message and opens
        ' nothing.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        ' The active row carries TranType, Invoice and TranID (the TransactionID or the PayID,
        ' depending on the branch), which gp_ShowInvoicePayment receives.
        gp_ShowInvoicePayment(grdTransactionHistory.ActiveRow)
    End Sub

    Private Sub grdTransactionHistory_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdTransactionHistory.InitializeLayout

        ' Column keys are the aliases from the history query. With the visible positions set here,
        ' the order is Type, Date, Invoice, Project ID, Amount.
        With e.Layout.Bands(0)
            .Columns("TranType").Header.Caption = "Type"
            .Columns("TranType").Width = 110
            .Columns("TranType").Header.VisiblePosition = 0
            .Columns("TranDate").Header.Caption = "Date"
            .Columns("TranDate").Width = 90
            .Columns("TranDate").Header.VisiblePosition = 1
            .Columns("TranDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("TranDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Invoice").Header.VisiblePosition = 2
            .Columns("Invoice").Width = 70

            .Columns("Invoice").Header.Caption = "Invoice"
            .Columns("Invoice").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Invoice").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Amount").Header.Caption = "Amount"
            .Columns("Amount").Width = 100
            .Columns("Amount").Header.VisiblePosition = 4
            ' The "c" currency format is applied through BQNumberFormatInfo, so the symbol and
            ' separators come from that object, not from the machine's culture.
            .Columns("Amount").Format = "c"
            .Columns("Amount").FormatInfo = BQNumberFormatInfo
            .Columns("Amount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Amount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            ' The header uses the first custom project label followed by " ID".
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " " & "ID"
            .Columns("ProjectID").Width = 110
            .Columns("ProjectID").Header.VisiblePosition = 3
            .Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("ProjectID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center

            ' TranID and ClientID stay in the data so row handlers can read them, but they are not
            ' shown.
            .Columns("TranID").Hidden = True
            .Columns("ClientID").Hidden = True
            .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        End With

        'set the color scheme to the grid
        gp_SetColorScheme(sender, True, False, False, False, 10, 0)
        ' The Amount summary is set up between two color-scheme calls. The second call runs after
        ' the summary exists and uses different flags.
        gp_SetGridSummary("Amount", sender, True, "Amount")
        gp_SetColorScheme(sender, True, True, True, False, 10, 0)
        grdTransactionHistory.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand

    End Sub

    ''' <summary>
    ''' The toolbar is set up only while it is hidden, so entering the memo again while the toolbar
    ''' is showing does not move it or restart checking.
    ''' </summary>
    Private Sub txtCliMemo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliMemo.Enter
        'Show the toolbar
        If TBSpell.Toolbars(0).Visible = False Then
            TBSpell.Toolbars(0).Visible = True
            'Position the floating toolbar relative to the control
            TBSpell.Toolbars(0).FloatingLocation = Me.PointToScreen(New Point(txtCliMemo.Location.X, txtCliMemo.Location.Y - 15))
            'Turn on checking for that text box.
            C1Spell1.CheckTyping(txtCliMemo)
            C1Spell1.IntegerTag = 1
        End If
    End Sub

    Private Sub txtCliMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCliMemo.KeyDown
        ' Every key press, navigation keys included, first goes to the auto-complete tracer and
        ' then marks the memo as changed.
        g_objAutoComp.cf_traceKey(txtCliMemo, e)
        bMemoChanged = True
    End Sub

    Private Sub txtCliMemo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliMemo.Leave
        ' The memo's RTF, trimmed, is copied to the active client row only when a key was pressed.
        ' Without an active row the flag stays set, so a later Leave with an active row still
        ' writes it.
        If Not (gridClient.ActiveRow Is Nothing) And bMemoChanged Then
            gridClient.ActiveRow.Cells("ClientMemo").Value = txtCliMemo.Rtf.Trim
            bMemoChanged = False
        End If
    End Sub

    Private Sub txtCliMemo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCliMemo.MouseDown
        ' Raised while a mouse button is down so SelectionChanged skips gp_RTBSelectionChanged
        ' during a mouse selection.
        fb_isMouseDown = True
    End Sub

    Private Sub txtCliMemo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCliMemo.MouseUp
        fb_isMouseDown = False
    End Sub

    Private Sub txtCliMemo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliMemo.SelectionChanged
        ' Selection changes from the keyboard or code run the toolbar update right away. Changes
        ' during a mouse press are skipped, and the flag is cleared on MouseUp.
        If fb_isMouseDown = False Then
            gp_RTBSelectionChanged(sender, e, CType(sender, RichTextBox), TBSpell)
        End If
    End Sub

    Private Sub txtProjCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProjCode.KeyPress
        Dim iKeyAscii As Short
        iKeyAscii = Asc(e.KeyChar)
        ' Marking the event handled swallows a quote keystroke before it reaches the text box.
        ' Every other character passes through unchanged.
        If iKeyAscii = 39 Or iKeyAscii = 34 Then iKeyAscii = 0 'single or double quotes
        If iKeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtProjPhase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProjPhase.KeyPress
        Dim iKeyAscii As Short

        ' Same filter as the project code box: keys 39 and 34 are dropped and all other characters
        ' pass.
        iKeyAscii = Asc(e.KeyChar)
        If iKeyAscii = 39 Or iKeyAscii = 34 Then iKeyAscii = 0 'single or double quotes
        If iKeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub lblShowMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblShowMemo.Click
        ' Hiding the memo gives the tab control the client grid's height and anchors it to the
        ' bottom too, so it stretches with the form.
        If txtCliMemo.Visible Then
            txtCliMemo.Visible = False
            txtMemoFake.Visible = False
            lblMemo.Visible = False
            ssTabClient.Height = gridClient.Height - 0
            lblShowMemo.Text = "Show Memo"
            ssTabClient.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
                                    Or System.Windows.Forms.AnchorStyles.Right
        Else
            txtCliMemo.Visible = True
            txtMemoFake.Visible = True
            lblMemo.Visible = True
            If gb_TabMdi = False Then
                ' With the memo shown, the tab is sized to leave room for it. For example, a form
                ' 700 high with a 150-high memo gives 700 - 150 - 107 = 443. In tabbed MDI mode
                ' the toolbar height and 23 are subtracted instead of 107.
                ssTabClient.Height = Me.Height - txtCliMemo.Height - 107
            Else
                ssTabClient.Height = Me.Height - txtCliMemo.Height - TB.Toolbars(0).Height - 23
            End If
            lblShowMemo.Text = "Hide Memo"
            ' Dropping the bottom anchor stops the tab control from growing over the memo when the
            ' form is resized.
            ssTabClient.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right

        End If
    End Sub

    Private Sub frmClient_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Any error jumps to the cleanup label, which releases the data objects and reports the
        ' error.
        On Error GoTo frmClient_Closed_Error
        System.Windows.Forms.Application.DoEvents()

        ' A minimized window is restored first, so the saved bounds are real window bounds and not
        ' those of the minimized state.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

        ' Position and size are saved only for a normal window with State "0". A maximized window
        ' saves only State "2", so the last normal bounds stay as they were.
        If Me.WindowState <> FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        'Save grid sort
        SaveGridSort(gridClient, Me.Name, "RECORDSORTCL", "RECORDSOURCECL", "")

        If frmGrouping.IsLoaded Then
            frmGrouping.DefInstance.Close()
        End If

        'Save Column width and order
        GetRegistrySettings.gp_RegistrySetColWidths(Me, gridClient, gridClient.DisplayLayout.Bands(0).Columns.Count)
        GetRegistrySettings.gp_RegistrySetColPos(Me, gridClient, gridClient.DisplayLayout.Bands(0).Columns.Count)
        GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridClient)

        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\Filters", "chkActiveOnly", chkActiveOnly.CheckState)
        ' CInt of a Boolean gives -1 for True and 0 for False, so those are the values stored for
        ' memo visibility.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "txtCliMemoVisible", CInt(txtCliMemo.Visible))

        'remember the state of print icon
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFCFilter", CType(TBFilter.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked())
        'Save the last state of FloatingToolbar's DockedPosition
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
        'save the state of the filter/grouping switch state 
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "MainFilterSwitch", CType(TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked())


        gp_SaveComboSort2(cboClientMgr, Me.Name)

        ' Records when the client form was closed in the shared g_dtClient value.
        g_dtClient = Now

        'Erase the message in the Messagestrip
        gp_ShowConfirmMessage("", False)

        ' The data set, adapter and commands are released so the closed form no longer refers to
        ' them.
        dsClient = Nothing
        OleDbDataAdapter1 = Nothing
        OleDbSelectCommand1 = Nothing
        OleDbInsertCommand1 = Nothing
        OleDbDeleteCommand1 = Nothing
        OleDbUpdateCommand1 = Nothing

        If Not (objBQInstrumentGlobal Is Nothing) Then
            ' Usage tracking is ended only when the global tracker object exists.
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        Exit Sub

frmClient_Closed_Error:
        ' Resume Next lets every cleanup step below run even if one of them fails.
        On Error Resume Next
        dsClient = Nothing
        OleDbDataAdapter1 = Nothing
        OleDbSelectCommand1 = Nothing
        OleDbInsertCommand1 = Nothing
        OleDbDeleteCommand1 = Nothing
        OleDbUpdateCommand1 = Nothing
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_Closed", False, True)
    End Sub


End Class
