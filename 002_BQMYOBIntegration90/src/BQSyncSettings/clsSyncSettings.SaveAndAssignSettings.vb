' Loads, edits and saves per-item sync settings held in two ten-row arrays, fs_SendValues and
' fs_GetValues, whose columns are fixed slots (date filter, two range filters, do-not flag,
' overwrite mode, extra account fields). fp_AssignSendValues and fp_AssignGetValues copy the row
' picked by fi_CurrentSendItem or fi_CurrentGetItem into the controls. The change handlers copy
' edits back into that same row, using each control's Tag as the column index. fp_SaveSettings
' then writes every flagged row through gf_WriteSettings, checks the data file path stored in the
' registry, and saves the connection fields. fp_FillGetCombos relabels the get-side filter groups
' and fills their combos from ODBC queries, so the current index must be set before these methods
' run.
Namespace BQSyncSettings
Partial Public Class clsSyncSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every row flagged for saving, then the connection fields. The per-item rows are
    ''' written before the registry check, so if the user declines the data file change, those rows
    ''' stay saved but the path, driver and login fields do not.
    ''' </summary>
    Private Sub fp_SaveSettings()
        Dim i As Short
        ' Rows 0 to 9 are all visited. Only rows whose column 0 holds the text "-1" are written,
        ' so an unflagged row keeps whatever is already in the settings store.
        For i = 0 To 9
            ' Each key is the item name from fs_SendItemList plus a suffix, so column n of row i
            ' always lands under the same key that is later read back for that item.
            If fs_SendValues(i, 0) = "-1" Then
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_DATEFILTER", fs_SendValues(i, 1), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_DATEFROM", fs_SendValues(i, 2), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_DATETO", fs_SendValues(i, 3), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_F1ON", fs_SendValues(i, 4), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_F1FROM", fs_SendValues(i, 5), BQConn)
                ' When both column 4 and column 5 are empty, column 6 is overwritten in the array
                ' itself with "False" before it is written. The stored range end therefore never
                ' outlives an empty range start; for example, ("", "", "X") saves "False" as F1TO.
                If fs_SendValues(i, 4) = "" And fs_SendValues(i, 5) = "" Then fs_SendValues(i, 6) = "False"
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_F1TO", fs_SendValues(i, 6), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_F2ON", fs_SendValues(i, 7), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_F2FROM", fs_SendValues(i, 8), BQConn)
                ' Same rule for the second filter: empty columns 7 and 8 force column 9 to
                ' "False".
                If fs_SendValues(i, 7) = "" And fs_SendValues(i, 8) = "" Then fs_SendValues(i, 9) = "False"
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_F2TO", fs_SendValues(i, 9), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_DONOT", fs_SendValues(i, 10), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_IGNORELAST", fs_SendValues(i, 11), BQConn)
                gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_OVERWRITE", fs_SendValues(i, 12), BQConn)
                ' Only rows 0, 1, 7 and 8 carry extra account fields, and each uses its own key
                ' names. Column 14 means a different account for each of these rows.
                If i = 0 Then
                    ' Hyphens are stripped from account numbers before saving, so "4-1100" is
                    ' stored as "41100". The combo text and the stored value can therefore differ.
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_INCOME_ACCOUNT", fs_SendValues(i, 14).Replace("-", ""), BQConn)
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_TAX_CODE", fs_SendValues(i, 15), BQConn)
                End If
                If i = 1 Then
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_EXP_ACCOUNT", fs_SendValues(i, 16).Replace("-", ""), BQConn)
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_EXPENSE_ACCOUNT", fs_SendValues(i, 14).Replace("-", ""), BQConn)
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_TAX_CODE", fs_SendValues(i, 15), BQConn)
                End If
                ' Row 7 also passes column 17, which fp_AssignSendValues feeds into a checkbox,
                ' through the hyphen strip. That strip only changes the text if it contains a
                ' hyphen.
                If i = 7 Then
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_ACCOUNT_NUMBER", fs_SendValues(i, 14).Replace("-", ""), BQConn)
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_ZEROJOINTINV_FILTER", fs_SendValues(i, 17).Replace("-", ""), BQConn)
                End If
                If i = 8 Then
                    gf_WriteSettings("MYOB", fs_SendItemList(i) & "_SEND_DEPOSIT_ACCOUNT", fs_SendValues(i, 14).Replace("-", ""), BQConn)
                End If
            End If
        Next
        ' The get side mirrors the send side with the "_GET_" suffix and the same empty-range
        ' rule. Columns 7 to 9 are written even though fp_AssignGetValues never loads them into
        ' controls.
        For i = 0 To 9
            If fs_GetValues(i, 0) = "-1" Then
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_DATEFILTER", fs_GetValues(i, 1), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_DATEFROM", fs_GetValues(i, 2), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_DATETO", fs_GetValues(i, 3), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_F1ON", fs_GetValues(i, 4), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_F1FROM", fs_GetValues(i, 5), BQConn)
                If fs_GetValues(i, 4) = "" And fs_GetValues(i, 5) = "" Then fs_GetValues(i, 6) = "False"
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_F1TO", fs_GetValues(i, 6), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_F2ON", fs_GetValues(i, 7), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_F2FROM", fs_GetValues(i, 8), BQConn)
                If fs_GetValues(i, 7) = "" And fs_GetValues(i, 8) = "" Then fs_GetValues(i, 9) = "False"
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_F2TO", fs_GetValues(i, 9), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_DONOT", fs_GetValues(i, 10), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_IGNORELAST", fs_GetValues(i, 11), BQConn)
                gf_WriteSettings("MYOB", fs_GetItemList(i) & "_GET_OVERWRITE", fs_GetValues(i, 12), BQConn)
                ' Only get row 7 stores column 14, under a key without the "_GET_" part.
                If i = 7 Then gf_WriteSettings("MYOB", fs_GetItemList(i) & "_EXPGETRULE", fs_GetValues(i, 14), BQConn)
            End If
        Next
        ' Registry.GetValue returns Nothing when the key or value is absent, which is how a first
        ' save is told apart from a change of data file.
        Dim checkedkey As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\MYOB", "MYOBDataFile", Nothing)
        ' On a first save there is nothing to confirm, so the subkey is created and the path is
        ' stored straight away.
        If checkedkey Is Nothing Then
            My.Computer.Registry.CurrentUser.CreateSubKey("MYOB").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\MYOB", "MYOBDataFile", txtMYOBDB.Text)
        Else
            ' The comparison is exact and case-sensitive, so a path differing only by letter case
            ' still triggers the confirmation prompt.
            If Not checkedkey = txtMYOBDB.Text Then
                Dim ans As DialogResult = MessageBox.Show("The MYOB data file for data transfer is being changed. Do you wish to continue?", "WELLEZA MYOB Integration", MessageBoxButtons.YesNo)
                If ans = Windows.Forms.DialogResult.Yes Then
                    My.Computer.Registry.CurrentUser.CreateSubKey("MYOB").Close()
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\MYOB", "MYOBDataFile", txtMYOBDB.Text)
                Else
                    ' Declining leaves the registry path and all the connection fields below
                    ' unsaved, and no success message is shown.
                    Exit Sub
                End If
            End If
        End If

        ' The connection details go to the settings store in addition to the registry, so both
        ' copies match only after a confirmed or first save.
        gf_WriteSettings("MYOB", "DBPath", txtMYOBDB.Text, BQConn)
        gf_WriteSettings("MYOB", "AppPath", txtMYOBApp.Text, BQConn)
        gf_WriteSettings("MYOB", "ODBCVer", cmbODBCDriver.Text, BQConn)
        gf_WriteSettings("MYOB", "UserID", txtUserID.Text, BQConn)
        gf_WriteSettings("MYOB", "UserPWD", txtPassword.Text, BQConn)
        MessageBox.Show("Sync Settings Saved Successfully!", "WELLEZA-MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    ''' <summary>
    ''' Copies the fi_CurrentSendItem row into the send controls. Setting each control fires its
    ''' change handler, which writes the same value back into the row. Strings go into Boolean
    ''' properties through Visual Basic's implicit conversion, so these columns must hold text that
    ''' converts to Boolean.
    ''' </summary>
    Private Sub fp_AssignSendValues()
        Opt1b.Checked = fs_SendValues(fi_CurrentSendItem, 1)
        ' The "a" and "b" options form a pair. When the stored flag is false, the "a" option is
        ' checked explicitly so one of the two is always selected.
        If Opt1b.Checked = False Then
            Opt1a.Checked = True
        End If
        cmb1a.Value = fs_SendValues(fi_CurrentSendItem, 2)
        cmb1b.Value = fs_SendValues(fi_CurrentSendItem, 3)

        Opt2b.Checked = fs_SendValues(fi_CurrentSendItem, 4)
        If Opt2b.Checked = False Then
            Opt2a.Checked = True
        End If
        cmb2a.Text = fs_SendValues(fi_CurrentSendItem, 5)
        cmb2b.Text = fs_SendValues(fi_CurrentSendItem, 6)

        Opt3b.Checked = fs_SendValues(fi_CurrentSendItem, 7)
        If Opt3b.Checked = False Then
            Opt3a.Checked = True
        End If
        cmb3a.Text = fs_SendValues(fi_CurrentSendItem, 8)
        cmb3b.Text = fs_SendValues(fi_CurrentSendItem, 9)
        chkDoNotSend.Checked = fs_SendValues(fi_CurrentSendItem, 10)

        ' Column 12 selects the overwrite mode: "1" means never. "2", empty or any other text
        ' falls back to always.
        Dim S As String = fs_SendValues(fi_CurrentSendItem, 12)
        Select Case S
            Case "1" : optNever.Checked = True
            Case "2" : optAlways.Checked = True
            Case Else : optAlways.Checked = True
        End Select
        ' Column 13 is only shown here. fp_SaveSettings never writes it.
        lblLastSyncSend.Text = fs_SendValues(fi_CurrentSendItem, 13)
        cmb4a.Text = fs_SendValues(fi_CurrentSendItem, 14)
        cmb4b.Text = fs_SendValues(fi_CurrentSendItem, 15)
        ' Columns 16 and 17 are loaded only for rows 1 and 7. No handler in this class copies
        ' edits to cmbInAcct or chkZeroJointInv back into the array.
        If fi_CurrentSendItem = 1 Then cmbInAcct.Text = fs_SendValues(fi_CurrentSendItem, 16)
        If fi_CurrentSendItem = 7 Then chkZeroJointInv.Checked = fs_SendValues(fi_CurrentSendItem, 17)
    End Sub

    ''' <summary>
    ''' Get-side counterpart of fp_AssignSendValues. It uses only two filter groups, so columns 7 to
    ''' 9 and 11 are not shown.
    ''' </summary>
    Private Sub fp_AssignGetValues()
        optG1b.Checked = fs_GetValues(fi_CurrentGetItem, 1)
        If optG1b.Checked = False Then
            optG1a.Checked = True
        End If
        cmbG1a.Value = fs_GetValues(fi_CurrentGetItem, 2)
        cmbG1b.Value = fs_GetValues(fi_CurrentGetItem, 3)

        optg2b.Checked = fs_GetValues(fi_CurrentGetItem, 4)
        If optg2b.Checked = False Then
            optG2a.Checked = True
        End If
        cmbG2a.Text = fs_GetValues(fi_CurrentGetItem, 5)
        cmbG2b.Text = fs_GetValues(fi_CurrentGetItem, 6)

        chkDoNotGet.Checked = fs_GetValues(fi_CurrentGetItem, 10)

        Dim S As String = fs_GetValues(fi_CurrentGetItem, 12)
        Select Case S
            Case "1" : optNeverGet.Checked = True
            Case "2" : optAlwaysGet.Checked = True
            Case Else : optAlwaysGet.Checked = True
        End Select
        lblLastSyncGet.Text = fs_GetValues(fi_CurrentGetItem, 13)
    End Sub


    ''' <summary>
    ''' Reconfigures the two get-filter groups for the item named in fs_GetItemList(ItemNumber).
    ''' Lookup items get a range combo pair filled from the accounting database and hide the date
    ''' group. Date-only items hide the second group. TE shows both groups. A name matching no
    ''' branch leaves both groups visible with their previous captions and data.
    ''' </summary>
    Private Sub fp_FillGetCombos(ByVal ItemNumber As Short)
        ' Both groups are made visible first so that each branch only has to hide what it does not
        ' use.
        GrpG1.Visible = True
        GrpG2.Visible = True
        Dim strSQL As String
        If fs_GetItemList(ItemNumber) = "ACTIVITY" Then
            strSQL = "SELECT ActivityNumber AS ID,ActivityDescription AS Description FROM Activities ORDER BY ActivityNumber;"
            dtActivity = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            ' The DataSource is cleared before rebinding so both combos drop the previous item's
            ' table. Both combos share one table, so start and end of the range pick from the same
            ' list.
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtActivity
            cmbG2b.DataSource = dtActivity
            GrpG2.Text = "Activity Filters"
            GrpG1.Text = "Last Modified Filters"
            chkDoNotGet.Text = "Do Not Get Activities"
            ' Moving the second group to Top 86 puts it in the place of the hidden date group.
            GrpG2.Top = 86
            GrpG1.Visible = False
        ElseIf fs_GetItemList(ItemNumber) = "EXPENSEITEM" Then
            strSQL = "SELECT ItemNumber AS ID,ItemDescription AS Description FROM Items WHERE ItemIsBought='Y' ORDER BY ItemNumber;"
            dtExpense = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtExpense
            cmbG2b.DataSource = dtExpense
            GrpG2.Text = "Item Filters"
            GrpG1.Text = "Last Modified Filters"
            chkDoNotGet.Text = "Do Not Get Items"
            GrpG2.Top = 86
            GrpG1.Visible = False
        ElseIf fs_GetItemList(ItemNumber) = "EMP" Then
            strSQL = "SELECT EmployeeID,Name FROM Employees ORDER BY EmployeeID;"
            dtEmp = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtEmp
            cmbG2b.DataSource = dtEmp
            GrpG2.Text = "Employee Filters"
            GrpG1.Text = "Last Modified Filters"
            chkDoNotGet.Text = "Do Not Get Employees"
            GrpG2.Top = 86
            GrpG1.Visible = False
        ElseIf fs_GetItemList(ItemNumber) = "VENDOR" Then
            strSQL = "SELECT SupplierID AS ID,Name FROM Suppliers ORDER BY SupplierID;"
            dtVendor = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtVendor
            cmbG2b.DataSource = dtVendor
            GrpG2.Text = "Supplier Filters"
            GrpG1.Text = "Last Modified Filters"
            chkDoNotGet.Text = "Do Not Get Suppliers"
            GrpG2.Top = 86
            GrpG1.Visible = False
        ElseIf fs_GetItemList(ItemNumber) = "CLIENT" Then
            strSQL = "SELECT CustomerID AS ID,Name FROM Customers ORDER BY CustomerID;"
            dtClient = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtClient
            cmbG2b.DataSource = dtClient
            GrpG2.Text = "Customer Filters"
            GrpG1.Text = "Last Modified Filters"
            chkDoNotGet.Text = "Do Not Get Customers"
            GrpG2.Top = 86
            GrpG1.Visible = False
        ElseIf fs_GetItemList(ItemNumber) = "PROJECT" Then
            strSQL = "SELECT JobNumber AS ID,JobName AS Description FROM JOBS ORDER BY JobNumber;"
            dtProject = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtProject
            cmbG2b.DataSource = dtProject
            GrpG2.Text = "Job Filters"
            GrpG1.Text = "Last Modified Filters"
            chkDoNotGet.Text = "Do Not Get Jobs"
            GrpG2.Top = 86
            GrpG1.Visible = False
        ElseIf fs_GetItemList(ItemNumber) = "TE" Then
            GrpG1.Text = "Time Entry Date Filters"
            GrpG2.Text = "Employee Filters"
            GrpG1.Visible = True
            GrpG2.Visible = True
            GrpG1.Top = 86
            GrpG2.Top = 146
            ' dtEmp is reused here with a single Name column of employee and supplier cards,
            ' replacing any table the EMP branch loaded with EmployeeID and Name.
            strSQL = "SELECT Name FROM Cards WHERE (CardTypeID='E' or CardTypeID ='S') ORDER BY UCASE(Name);"
            dtEmp = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtEmp
            cmbG2b.DataSource = dtEmp
            chkDoNotGet.Text = "Do Not Get Activity Slips"
        ElseIf fs_GetItemList(ItemNumber) = "INV" Then
            GrpG1.Text = "Invoice Date Filters"
            GrpG2.Visible = False
            GrpG1.Visible = True
            GrpG1.Top = 86
            chkDoNotGet.Text = "Do Not Get Invoices"
        ElseIf fs_GetItemList(ItemNumber) = "PAYMENT" Then
            GrpG1.Text = "Payment Date Filters"
            GrpG1.Visible = True
            GrpG1.Top = 86
            GrpG2.Visible = False
            chkDoNotGet.Text = "Do Not Get Payments"
        ElseIf fs_GetItemList(ItemNumber) = "EL" Then
            GrpG1.Text = "Expense Date Filters"
            GrpG1.Visible = True
            GrpG1.Top = 86
            GrpG2.Visible = False
            chkDoNotGet.Text = "Do Not Get Expenses"
        ElseIf fs_GetItemList(ItemNumber) = "ACCOUNTS" Then
            ' Accounts of type S, N or H are left out of the lookup list.
            strSQL = "SELECT AccountNumber As Number,AccountName As Name FROM Accounts where AccountTypeID not in ('S','N','H') ORDER BY AccountNumber;"
            dtAccounts = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, strSQL, 0, 10, 500000, True)
            cmbG2a.DataSource = Nothing
            cmbG2b.DataSource = Nothing
            cmbG2a.DataSource = dtAccounts
            cmbG2b.DataSource = dtAccounts
            GrpG2.Text = "Account Filter"
            GrpG1.Visible = False
            GrpG2.Visible = True
            GrpG2.Top = 86
            chkDoNotGet.Text = "Do Not Get Accounts"
        End If
    End Sub

    ''' <summary>
    ''' Drops the form's references to the cached lookup tables when the form closes.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        dtActivity = Nothing
        dtAG = Nothing
        dtExpense = Nothing
        dtExpG = Nothing
        dtEmp = Nothing
        dtEmpG = Nothing
        dtVendor = Nothing
        dtClient = Nothing
        dtCG = Nothing
        dtProject = Nothing
        dtPG = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves all three send filter groups. It re-evaluates every group on each event,
    ''' so it does not matter which option raised it. A checked "a" option means no range, so that
    ''' group's combos are disabled.
    ''' </summary>
    Private Sub Opt1a_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt1a.CheckedChanged, Opt2a.CheckedChanged, Opt3a.CheckedChanged
        If Opt1a.Checked = True Then
            cmb1a.Enabled = False
            cmb1b.Enabled = False
        Else
            cmb1a.Enabled = True
            cmb1b.Enabled = True
        End If
        If Opt2a.Checked = True Then
            cmb2a.Enabled = False
            cmb2b.Enabled = False
        Else
            cmb2a.Enabled = True
            cmb2b.Enabled = True
        End If
        If Opt3a.Checked = True Then
            cmb3a.Enabled = False
            cmb3b.Enabled = False
        Else
            cmb3a.Enabled = True
            cmb3b.Enabled = True
        End If
    End Sub

    Private Sub Opt1b2b3b_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt1b.CheckedChanged, Opt2b.CheckedChanged, Opt3b.CheckedChanged
        ' The sender is late-bound and its Tag gives the column. For the value to round-trip, each
        ' control's Tag must match the column fp_AssignSendValues reads it from (1, 4 or 7).
        ' Unlike the other handlers there is no On Error guard here, so a bad Tag raises an error.
        fs_SendValues(fi_CurrentSendItem, sender.tag) = sender.Checked
    End Sub

    ''' <summary>
    ''' Get-side version of the enable rule, covering only the two get filter groups.
    ''' </summary>
    Private Sub optG1a_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optG2a.CheckedChanged, optG1a.CheckedChanged
        If optG1a.Checked = True Then
            cmbG1a.Enabled = False
            cmbG1b.Enabled = False
        Else
            cmbG1a.Enabled = True
            cmbG1b.Enabled = True
        End If
        If optG2a.Checked = True Then
            cmbG2a.Enabled = False
            cmbG2b.Enabled = False
        Else
            cmbG2a.Enabled = True
            cmbG2b.Enabled = True
        End If
    End Sub

    Private Sub optG1bG2bG3b_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optg2b.CheckedChanged, optG1b.CheckedChanged
        ' On Error Resume Next silently skips any failure in the write-back, such as a non-numeric
        ' Tag or an index outside the array.
        On Error Resume Next
        fs_GetValues(fi_CurrentGetItem, sender.tag) = sender.Checked
    End Sub

    Private Sub cmb1a1b_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb1a.TextChanged, cmb1b.TextChanged
        On Error Resume Next
        ' These controls report their value through .Value rather than .Text. The Tags are
        ' expected to be columns 2 and 3, matching fp_AssignSendValues.
        fs_SendValues(fi_CurrentSendItem, sender.tag) = sender.Value
    End Sub

    Private Sub cmb2a2b3a3b_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb2a.TextChanged, cmb2b.TextChanged, cmb3a.TextChanged, cmb3b.TextChanged, cmb4b.TextChanged, cmb4a.TextChanged
        On Error Resume Next
        ' Text-based send combos, including the account pair, write to the columns named by their
        ' Tags (5, 6, 8, 9, 14, 15 in fp_AssignSendValues). The text is stored as typed, and
        ' hyphens are only stripped at save time.
        fs_SendValues(fi_CurrentSendItem, sender.tag) = sender.Text
    End Sub

    Private Sub cmbG1aG1b_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbG1b.TextChanged, cmbG1a.TextChanged
        On Error Resume Next
        ' Get-side value combos, expected at columns 2 and 3.
        fs_GetValues(fi_CurrentGetItem, sender.tag) = sender.Value
    End Sub

    Private Sub cmbG2aG2bG3aG3b_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbG2b.TextChanged, cmbG2a.TextChanged
        On Error Resume Next
        ' Get-side text combos, expected at columns 5 and 6. These also fire when fp_FillGetCombos
        ' rebinds their DataSource.
        fs_GetValues(fi_CurrentGetItem, sender.tag) = sender.Text
    End Sub

    Private Sub cmb2a_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb2a.KeyUp
        On Error Resume Next
        ' Tab is ignored so that moving focus out of the combo does not go through gp_ddkeyup.
        If e.KeyCode = Keys.Tab Then Exit Sub

        gp_ddkeyup(e, cmb2a, True)
    End Sub
End Class

End Namespace
