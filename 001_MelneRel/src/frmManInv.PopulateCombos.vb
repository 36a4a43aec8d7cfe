' Fills the invoice form's lookup lists (projects, budgets, estimates, activity and expense items,
' and past manual invoices) from the shared OLE DB connection, and handles what happens when a
' user picks from them. The project, budget and estimate loaders each put their rows into a table
' of the shared dataset f_dsProject and add an "_Add New ..." row at index 0. The close-up
' handlers read that index: row 0 opens the budget or estimate form in new-record mode, and any
' other pick starts building invoice lines through lp_FromBudget or lp_FromEstimate. The rest of
' the file covers help menus, memo spell-check keys, the retainer billing window and the items
' drop-down.
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid
Imports C1.Win.C1Spell

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    'SQL Statement

    Function fp_PopulateComboProject() As Boolean
        'Get all projects with status <> Hold or Inactive for Current User

        Dim f_daProject As OleDb.OleDbDataAdapter
        Dim ls_Select As String
        Dim lts_Project As DataRow

        Try
            fs_Select(0) = "SELECT ProjectID, ProjectCode, ProjectPhase, ProjectName, "
            fs_Select(0) = fs_Select(0) & "ClientID, EmployeeID, CliConID, TermID, CurrencyID "

            ' The employee-control join is added only when fb_SkipEmployeeControl is False,
            ' security is on and the user is not SUPERVISOR (compared in upper case). In that case
            ' only projects listed for this user under ControlType 1 are returned. Doubling single
            ' quotes keeps a user ID such as O'Neil from ending the SQL string literal early.
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then

                fs_From(0) = "FROM Project "
                fs_From(0) = fs_From(0) & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 and EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
                fs_From(0) = fs_From(0) & "ON Project.ProjectID = EC.ControlID "

            Else

                fs_From(0) = "FROM Project "

            End If

            ' Projects on Hold, Inactive or Complete are never listed.
            fs_Where(0) = "WHERE ((ProjectStatus <> 'Hold') And (ProjectStatus <> 'Inactive') "
            fs_Where(0) = fs_Where(0) & "And (ProjectStatus <> 'Complete')) "
            ' When element 4 of gi_BillReviewSec is 0, only projects whose EmployeeID is the
            ' current user are added, on top of any employee-control join.
            If gi_BillReviewSec(4) = 0 Then
                fs_Where(0) = fs_Where(0) & "And EmployeeID = '" & Replace(gs_UserID, "'", "''") & "' "
            End If

            fs_Orderby(0) = "ORDER BY ProjectID;"

            'Create sql statement
            ls_Select = fs_Select(0) & fs_From(0) & fs_Where(0) & fs_Orderby(0)

            f_daProject = New OleDb.OleDbDataAdapter(ls_Select, cnGlobal)

            ' Fill adds to a table that already exists, so the rows are cleared first; without
            ' this, each reload would add the projects again.
            If Not f_dsProject.Tables("Project") Is Nothing Then
                f_dsProject.Tables("Project").Rows.Clear()
            End If

            f_daProject.Fill(f_dsProject, "Project")
            ' The placeholder row has only ProjectID set and its other columns stay null. Putting
            ' it at index 0 is what cmbProj users depend on to spot the add-new choice.
            lts_Project = f_dsProject.Tables("Project").NewRow()
            lts_Project("ProjectID") = "_Add New ..."
            f_dsProject.Tables("Project").Rows.InsertAt(lts_Project, 0)
            With cmbProj
                ' Setting DataSource to Nothing first makes the combo drop its old binding and
                ' rebind to the refreshed table.
                .DataSource = Nothing
                .DataSource = f_dsProject.Tables("Project")
            End With
            ' The function reports True only after binding succeeds. The Catch is empty, so any
            ' failure leaves the default False.
            fp_PopulateComboProject = True

        Catch ex As Exception

        Finally
            'SCR#7348
            'NOTE -- Causes Crash
            f_daProject.Dispose()

        End Try

    End Function

    Function fp_PopulateComboBudget() As Boolean
        'Get all projects with status <> Hold or Inactive for Current User

        Dim ls_Select As String
        Dim lts_Project As DataRow

        Try

            ' Budgets are rows of Budget with isEstimate = 0 and a null or 'Active' status.
            ' fp_PopulateComboEstimate reads the same table with isEstimate = -1 into a separate
            ' "Estimate" table.
            ls_Select = "SELECT BudgetID,BudgetGroupDesc FROM Budget WHERE (status IS NULL OR status = 'Active') and isEstimate = 0 ORDER BY BudgetID;"

            ' Unlike the project loader, this uses the form-level f_daProject adapter, not a local
            ' one.
            f_daProject = New OleDb.OleDbDataAdapter(ls_Select, cnGlobal)

            If Not Me.f_dsProject.Tables("Budget") Is Nothing Then
                Me.f_dsProject.Tables("Budget").Rows.Clear()
            End If

            Me.f_daProject.Fill(Me.f_dsProject, "Budget")
            lts_Project = f_dsProject.Tables("Budget").NewRow()
            ' Row 0 becomes "_Add New ...", and cmbBudget_AfterCloseUp treats that index as a
            ' request to create a budget.
            lts_Project("BudgetID") = "_Add New ..."
            Me.f_dsProject.Tables("Budget").Rows.InsertAt(lts_Project, 0)
            With cmbBudget

                .DataSource = Nothing
                .DataSource = Me.f_dsProject.Tables("Budget")
                .DisplayMember = "BudgetID"
            End With
            fp_PopulateComboBudget = True

        Catch ex As Exception

        Finally
            'SCR#7348
        End Try
    End Function
    ''' <summary>
    ''' With InvoiceOnly False, ddItems is bound to activities and expenses. With InvoiceOnly True,
    ''' txtInv is bound to manual invoices instead. Errors are shown in a message box rather than
    ''' returned.
    ''' </summary>
    Sub fp_PopulateComboitems(ByVal InvoiceOnly As Boolean)
        'SCR#10359 Add grouping from the Client ID table
        'SCR#10355 Input fields not sorted properly
        'DESC:Add code to sort by description
        Try
            'Get all Activities
            Dim ls_Sql As String
            ' Activities are tagged ItemType '1' and expenses '0' as string literals.
            ' ddItems_AfterCloseUp reads that tag to set ExpFlag. UNION also removes any rows that
            ' are identical in every column.
            ls_Sql = "SELECT Activity.ActivityID AS ID, Activity.ActivityDescription AS Description, 'Service' AS Type, Activity.AC_BillRate as Rate,'1' As ItemType "
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ls_Sql = ls_Sql & "FROM Activity "
                ' Activity rows are limited to ControlType 2 entries for this user, and expense
                ' rows to ControlType 3 entries, under the same conditions as the project join.
                ls_Sql = ls_Sql & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 2 AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
                ls_Sql = ls_Sql & "ON Activity.ActivityID = EC.ControlID "
            Else
                ls_Sql = ls_Sql & "FROM Activity "
            End If
            ' Rows whose IsInActive equals -1 are left out of both halves of the union.
            ls_Sql = ls_Sql & "WHERE (((Activity.IsInActive)<>-1)) "
            ls_Sql = ls_Sql & "UNION "
            ls_Sql = ls_Sql & "SELECT Expense.ExpID AS ID, Expense.ExpDescription AS Description, 'Expense' AS Type, Expense.ExpCost as  Rate,'0' as ItemType "
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ls_Sql = ls_Sql & "FROM Expense "
                ls_Sql = ls_Sql & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 3 AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
                ls_Sql = ls_Sql & "ON Expense.ExpID = EC.ControlID "
            Else
                ls_Sql = ls_Sql & "FROM Expense "
            End If
            ls_Sql = ls_Sql & "WHERE (((Expense.IsInActive)<>-1)); "
            If Not InvoiceOnly Then
                '09/29/2008
                'Database Connection aware mods
                ActExp = gf_GetDataTable(ls_Sql, cnGlobal)

                With ddItems
                    .DataSource = ActExp
                End With
            Else
                ' In invoice-only mode the query text is replaced completely. The project join
                ' with ControlType 1 limits invoices to projects this user controls.
                ls_Sql = "SELECT TransactionID,TransactionInvNum, InvoiceDate, ProjectID, TransactionInvBillAmt "

                If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    ls_Sql = ls_Sql & "FROM TransactionTable "
                    ls_Sql = ls_Sql & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
                    ls_Sql = ls_Sql & "ON TransactionTable.ProjectID = EC.ControlID "
                Else
                    ls_Sql = ls_Sql & "FROM TransactionTable "
                End If

                ' Only transactions with TransactionManInv of -1 or 1, and a send-bill flag other
                ' than 'B', are listed, ordered by invoice number.
                ls_Sql = ls_Sql & "WHERE (TransactionManInv = -1 or TransactionManInv = 1) AND TransactionInvSendBillFlag<>'B'"
                ls_Sql = ls_Sql & " ORDER BY TransactionInvNum;"
                With txtInv
                    .DataSource = Nothing
                    '09/29/2008
                    'Database Connection aware mods
                    .DataSource = gf_GetDataTable(ls_Sql, cnGlobal)
                    .DisplayMember = "TransactionInvNum"
                    .Refresh()
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try

    End Sub

    Function fp_PopulateComboEstimate() As Boolean
        'Get all projects with status <> Hold or Inactive for Current User

        Dim ls_Select As String
        Dim lts_Project As DataRow

        Try

            ' Estimates are the Budget rows with isEstimate = -1 and a null or 'Active' status.
            ' They are kept in their own "Estimate" table so they don't clear the budget list.
            ls_Select = "SELECT BudgetID,BudgetGroupDesc FROM Budget WHERE (status IS NULL OR status = 'Active') AND isEstimate = -1 ORDER BY BudgetID;"

            f_daProject = New OleDb.OleDbDataAdapter(ls_Select, cnGlobal)

            If Not Me.f_dsProject.Tables("Estimate") Is Nothing Then
                Me.f_dsProject.Tables("Estimate").Rows.Clear()
            End If

            Me.f_daProject.Fill(Me.f_dsProject, "Estimate")
            lts_Project = f_dsProject.Tables("Estimate").NewRow()
            lts_Project("BudgetID") = "_Add New ..."
            Me.f_dsProject.Tables("Estimate").Rows.InsertAt(lts_Project, 0)
            With cmbEstimate

                .DataSource = Nothing
                .DataSource = Me.f_dsProject.Tables("Estimate")
                .DisplayMember = "BudgetID"
            End With
            fp_PopulateComboEstimate = True

        Catch ex As Exception

        Finally
            'SCR#7348
        End Try
    End Function
    ''' <summary>
    ''' The wait cursor is set before the empty-text check, so it is also set when the handler
    ''' leaves early.
    ''' </summary>
    Sub cmbEstimate_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEstimate.AfterCloseUp
        Dim lform As frmEstimate
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If cmbEstimate.Text.Trim = "" Then Exit Sub

        ' With no selected row (for example, text typed straight into the combo), the code falls
        ' through to lp_FromEstimate, which uses whatever text is there.
        If Not cmbEstimate.SelectedRow Is Nothing Then

            ' Index 0 is the "_Add New ..." row placed by fp_PopulateComboEstimate. Adding is
            ' refused when security is on and any one of the three permission flags is 0.
            If cmbEstimate.SelectedRow.Index = 0 Then
                'check if user has access rights to add new estimate
                If gb_SecurityOn And (gi_MainSec(33) = 0 Or gi_EstimateSec(3) = 0 Or gi_EstimateSec(0) = 0) Then
                    MessageBox.Show("You don't have permisssions to add new " & gs_Estimate_Cuslabels(0), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The estimate form is a single shared instance. It is attached to the main
                    ' MDI window unless gb_NonMdi is set, in which case it gets its own taskbar
                    ' button. It is restored if minimized and then put into new-record mode
                    ' through cmdNew_Click.
                    lform = frmEstimate.DefInstance
                    'SCR#18504
                    If gb_NonMdi Then
                        lform.ShowInTaskbar = True
                    Else
                        lform.MdiParent = frmMain.DefInstance
                    End If

                    If lform.WindowState = FormWindowState.Minimized Then
                        lform.WindowState = FormWindowState.Normal
                    End If
                    lform.Show()
                    lform.BringToFront()

                    lform.cmdNew_Click()
                    lform = Nothing

                End If

                ' Clearing the selection keeps the add-new row from staying selected, so closing
                ' the list again doesn't reopen the form.
                cmbEstimate.SelectedRow = Nothing
            Else
                lp_FromEstimate()
            End If
        Else
            lp_FromEstimate()

        End If
    End Sub
    Sub cmbBudget_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBudget.AfterCloseUp
        '10/09/2007
        Dim lform As frmBudg

        '10/09/2007
        If cmbBudget.Text.Trim = "" Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' This mirrors the estimate handler: row 0 opens frmBudg in new mode after the permission
        ' check, and any other row, or typed text with no selection, goes to lp_FromBudget.
        If Not cmbBudget.SelectedRow Is Nothing Then
            If cmbBudget.SelectedRow.Index = 0 Then
                'check if user has access rights to add new budget
                If gb_SecurityOn And (gi_MainSec(5) = 0 Or gi_BudgetSec(0) = 0 Or gi_BudgetSec(3) = 0) Then
                    MessageBox.Show("You don't have permisssions to add new " & gs_Budget_Cuslabels(0), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    lform = frmBudg.DefInstance
                    'SCR#18504
                    If gb_NonMdi Then
                        lform.ShowInTaskbar = True
                    Else
                        lform.MdiParent = frmMain.DefInstance
                    End If
                    If lform.WindowState = FormWindowState.Minimized Then
                        lform.WindowState = FormWindowState.Normal
                    End If
                    lform.Show()
                    lform.BringToFront()
                    lform.cmdNew_Click()
                    lform = Nothing
                End If

                cmbBudget.SelectedRow = Nothing
            Else
                lp_FromBudget()
            End If

        Else
            lp_FromBudget()
        End If

    End Sub
    ''' <summary>
    ''' Setting fb_IsInvByBudget before fp_CreateInvFromBudget runs marks the invoice as
    ''' budget-based. The budget ID comes from the combo's displayed text. A new row is then started
    ''' in the grid's top band.
    ''' </summary>
    Private Sub lp_FromBudget()
        Dim ls_sql As String
        fb_IsInvByBudget = True
        fp_CreateInvFromBudget(cmbBudget.Text)

        gridManInv.DisplayLayout.Bands(0).AddNew()

        ' The journal delete runs only when fb_DeleteJournalEntries has been set, and the flag is
        ' cleared right after, so one request gives one delete.
        If fb_DeleteJournalEntries Then
            ls_sql = "DELETE FROM ProjectJournal WHERE LinkID Like 'ManInv{}'"
            gf_ExecuteQuery(ls_sql, Nothing)

            fb_DeleteJournalEntries = False
        End If
    End Sub

    Private Sub lp_FromEstimate()
        Dim ls_sql As String

        ' Same sequence as lp_FromBudget, but it sets fb_IsInvByEstimate and builds lines from the
        ' selected estimate.
        fb_IsInvByEstimate = True
        fp_CreateInvFromEstimate(cmbEstimate.Text)

        gridManInv.DisplayLayout.Bands(0).AddNew()

        If fb_DeleteJournalEntries Then
            ls_sql = "DELETE FROM ProjectJournal WHERE LinkID Like 'ManInv{}'"
            gf_ExecuteQuery(ls_sql, Nothing)

            fb_DeleteJournalEntries = False
        End If

    End Sub
    Private Sub txtMemo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown

        'Call Spell Checker code to show pop-up menu
        Call g_objAutoComp.cf_traceKey(txtMemo, e)

    End Sub

    ''' <summary>
    ''' Each help menu item passes its own fixed topic number and this form to gp_ShowHelp.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        'SCR#18770
        gp_ShowHelp(72, Me)

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        'SCR#18770
        gp_ShowHelp(347, Me)

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        'SCR#18770
        gp_ShowHelp(284, Me)

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        'SCR#18770
        gp_ShowHelp(143, Me)

    End Sub

    Private Sub lnkHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        ' The help context menu opens 3 pixels right of and 15 pixels below the link's top-left
        ' corner.
        cmHelp.Show(lnkHelp, New Point(3, 15))

    End Sub

    Private Sub cmHelp_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmHelp.Popup
        ' Renaming runs each time the menu opens. Once "Budget" and "Estimate" have been replaced
        ' by the custom labels, later runs change nothing unless those labels still contain the
        ' original words.
        cmHelp.MenuItems.Item(1).Text = Replace(cmHelp.MenuItems.Item(1).Text, "Budget", gs_Budget_Cuslabels(0))
        cmHelp.MenuItems.Item(1).Text = Replace(cmHelp.MenuItems.Item(1).Text, "Estimate", gs_Estimate_Cuslabels(0))

    End Sub

    ''' <summary>
    ''' All twelve parallel line arrays are grown by one element together, keeping their contents,
    ''' so they stay the same length. For example, an upper bound of 4 (five elements) gives
    ''' ls_UpperBound = 5; each array is redimensioned to bounds 0 to 5 (six elements), and
    ''' fi_MaxRows becomes 5.
    ''' </summary>
    Private Sub lp_ReDefineArraySize()
        Dim ls_UpperBound As Integer = fs_MIDescription.GetUpperBound(0) + 1

        ReDim Preserve fs_MIDescription(ls_UpperBound)
        ReDim Preserve fs_ManInvItemID(ls_UpperBound)
        ReDim Preserve fs_ManInvItemType(ls_UpperBound)
        ReDim Preserve fs_MIAmt(ls_UpperBound)
        ReDim Preserve fs_MITotalAmt(ls_UpperBound)
        ReDim Preserve fs_PercentComplete(ls_UpperBound)
        ReDim Preserve fd_MITax(ls_UpperBound)
        ReDim Preserve fd_MITaxAmt(ls_UpperBound)
        ReDim Preserve fd_MITot(ls_UpperBound)
        ReDim Preserve fd_MIPercentCompleteToTal(ls_UpperBound)
        ReDim Preserve fb_ExpFlag(ls_UpperBound)
        ReDim Preserve fb_Memo(ls_UpperBound)

        fi_MaxRows = ls_UpperBound
    End Sub

    Private Sub txtMemo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.LostFocus

        ' Removing the Cut, Copy and Paste shortcuts from TBSpell's first toolbar means those key
        ' combinations no longer fire the toolbar tools once the memo has lost focus.
        TBSpell.Toolbars.Item(0).Tools.Item("kCut").SharedProps.Shortcut = Shortcut.None
        TBSpell.Toolbars.Item(0).Tools.Item("kCopy").SharedProps.Shortcut = Shortcut.None
        TBSpell.Toolbars.Item(0).Tools.Item("kPaste").SharedProps.Shortcut = Shortcut.None

    End Sub

    Private Sub txtMemo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMemo.KeyPress
        ' Ctrl+A arrives as character code 1, and it is used here to select all of the memo text.
        If e.KeyChar = ChrW(1) Then
            sender.SelectAll()
        End If

    End Sub

    Private Sub lblCreateRetInv_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCreateRetInv.LinkClicked
        ' Installs with two or fewer paid users get a message instead of retainer billing.
        If gvi_NumOfPaidUsers <= 2 Then
            MsgBox("This feature is not available in BillQuick Lite and BillQuick Basic", vbInformation, "Message")
        Else
            ' The chosen project is passed to the retainer billing form through
            ' gs_ProjectSelectedForRI before that form is shown.
            gs_ProjectSelectedForRI = cmbProj.Text.Trim
            ' There are three cases. With no instance, a new one is created. A visible instance is
            ' restored if minimized and brought to the front. An instance that exists but is
            ' hidden is disposed and replaced with a new one.
            If fRetBilling Is Nothing Then
                fRetBilling = New frmRetainerBilling
                fRetBilling.MdiParent = frmMain.DefInstance
                fRetBilling.Show()
                fRetBilling.BringToFront()
            ElseIf fRetBilling.Visible = True Then
                If fRetBilling.WindowState = FormWindowState.Minimized Then
                    fRetBilling.WindowState = FormWindowState.Normal
                End If
                fRetBilling.BringToFront()
            Else
                fRetBilling.Dispose()
                fRetBilling = Nothing
                fRetBilling = New frmRetainerBilling
                fRetBilling.MdiParent = frmMain.DefInstance
                fRetBilling.Show()
                fRetBilling.BringToFront()
            End If
        End If
    End Sub


    Private Sub ddItems_AfterCloseUp(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles ddItems.AfterCloseUp
        Try
            If ddItems.Text.Trim = "" Then Exit Sub

            If Not ddItems.SelectedRow Is Nothing Then

                ' isKeyPress stays True while the type, description and ExpFlag cells are written,
                ' and is reset before Amount is set.
                isKeyPress = True
                gridManInv.ActiveRow.Cells("ManInvItemType").Value = Me.ddItems.SelectedRow.Cells("ItemType").Value  'Service or Expense
                gridManInv.ActiveRow.Cells("Description").Value = Me.ddItems.SelectedRow.Cells("Description").Value

                ' Activity rows carry ItemType "1" and get ExpFlag 0. Everything else, meaning
                ' expense rows tagged "0", gets ExpFlag -1.
                If gridManInv.ActiveRow.Cells("ManInvItemType").Value.ToString = "1" Then
                    gridManInv.ActiveRow.Cells("ExpFlag").Value = 0
                Else
                    gridManInv.ActiveRow.Cells("ExpFlag").Value = -1
                End If

                isKeyPress = False
                'put cost in the boxes
                gridManInv.ActiveRow.Cells("Amount").Value = Me.ddItems.SelectedRow.Cells("Rate").Value

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ddItems_AfterDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles ddItems.AfterDropDown
        'set scroll to selected row
        On Error Resume Next
        ' Scrolling happens only when the list has more rows than fit in the drop-down. The row
        ' seven places below the selection is brought into view. On Error Resume Next ignores any
        ' failure, such as having no selected row or that index being past the last row.
        If sender.Rows.Count > sender.MaxDropDownItems Then
            If sender.ActiveRowScrollRegion.IsLastVisibleRegion Then
                sender.ActiveRowScrollRegion.ScrollRowIntoView(sender.Rows(sender.SelectedRow.Index + 7))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The user's sort order on the items drop-down is saved under this form's name through
    ''' gp_SaveComboSort2.
    ''' </summary>
    Private Sub ddItems_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles ddItems.AfterSortChange
        'save sorting ascend or descend
        Call gp_SaveComboSort2(ddItems, Me.Name)
    End Sub
End Class
