' Loads and caches the sync options for ten record types, reading them through gf_GetSettings from
' the "MYOB" section stored on BQConn. The Load handler fills the connection fields, fills the two
' parallel item lists, disables the Get and Send tabs, records the current data source in the
' user's registry and then clicks cmdLoad. fp_FillSendCombos reuses one shared set of filter
' groups and combos for whichever item index it is given, binding them to tables read from BQConn
' or from BQMYOBMain.myODBCConn. fp_GetSendSettings and fp_GetGETSettings copy each item's stored
' options into one row of fs_SendValues or fs_GetValues, and mark the row so it is read only once.
' All three take an index into the item lists, so Load must fill those lists before any of them
' runs.
Namespace BQSyncSettings
Partial Public Class clsSyncSettings
    Inherits System.Windows.Forms.Form

    Private Sub clsSyncSettings_Click(sender As Object, e As EventArgs) Handles Me.Click
    End Sub

    ''' <summary>
    ''' Every step runs inside one Try. An error at any point shows a single message and skips the
    ''' rest, including cmdLoad.PerformClick and the reset of Loading, so the form can stay open
    ''' with only some fields filled.
    ''' </summary>
    Private Sub clsSyncSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            gp_SetTabs(UltraTabControl1)
            Dim fs_KeyValue As String = ""

            ' Each call passes the section, the key, the connection and a default-value argument.
            ' Only the driver ("MYOB_ODBC_AU7") and the user ("Administrator") have non-empty
            ' defaults; the paths and the password default to "".
            fs_KeyValue = gf_GetSettings("MYOB", "DBPath", BQConn, "")
            txtMYOBDB.Text = fs_KeyValue

            fs_KeyValue = gf_GetSettings("MYOB", "AppPath", BQConn, "")
            txtMYOBApp.Text = fs_KeyValue

            fs_KeyValue = gf_GetSettings("MYOB", "ODBCVer", BQConn, "MYOB_ODBC_AU7")
            cmbODBCDriver.Text = fs_KeyValue
            fs_KeyValue = gf_GetSettings("MYOB", "UserID", BQConn, "Administrator")
            txtUserID.Text = fs_KeyValue
            fs_KeyValue = gf_GetSettings("MYOB", "UserPWD", BQConn, "")
            txtPassword.Text = fs_KeyValue

            ' This label must be set before the registry check further down, because that check
            ' compares the stored registry value with this text and writes this text back.
            lblBillQuickDataFile.Text = BQConn.DataSource

            ' BQDBName is filled only when it is still empty, so a name set earlier is not
            ' replaced by the data source.
            If BQDBName = "" Then BQDBName = BQConn.DataSource

            Application.DoEvents()


            ' The index order here is relied on elsewhere: fp_GetSendSettings tests the literals
            ' 0, 1, 7 and 8 for ACTIVITY, EXPENSEITEM, INV and PAYMENT. Each entry is a
            ' settings-key prefix, so index 7 with "_SEND_DATEFROM" gives the key
            ' "INV_SEND_DATEFROM".
            fs_SendItemList(0) = "ACTIVITY"
            fs_SendItemList(1) = "EXPENSEITEM"
            fs_SendItemList(2) = "EMP"
            fs_SendItemList(3) = "VENDOR"
            fs_SendItemList(4) = "CLIENT"
            fs_SendItemList(5) = "PROJECT"
            fs_SendItemList(6) = "TE"
            fs_SendItemList(7) = "INV"
            fs_SendItemList(8) = "PAYMENT"
            fs_SendItemList(9) = "ACCOUNTS" 'COA AddAccounts
            ' The get list matches the send list entry for entry, so one index names the same
            ' record type in both directions and in both value arrays.
            fs_GetItemList(0) = "ACTIVITY"
            fs_GetItemList(1) = "EXPENSEITEM"
            fs_GetItemList(2) = "EMP"
            fs_GetItemList(3) = "VENDOR"
            fs_GetItemList(4) = "CLIENT"
            fs_GetItemList(5) = "PROJECT"
            fs_GetItemList(6) = "TE"
            fs_GetItemList(7) = "INV"
            fs_GetItemList(8) = "PAYMENT"
            fs_GetItemList(9) = "ACCOUNTS" 'COA AddAccounts

            ' Both tabs are looked up by their caption text. Nothing in this handler enables them
            ' again.
            UltraTabControl1.Tabs("Get Settings").Enabled = False
            UltraTabControl1.Tabs("Send Settings").Enabled = False

            'keep variable populated
            gf_WriteSettings("MYOB", "_SYNCSETTINGSUSED", "1", BQConn)

            Dim MYOBapp As String
            ' GetValue returns Object. With Nothing as the default, a missing key or a missing
            ' value both come back as Nothing, which the first branch below handles.
            MYOBapp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\MYOB", "BQDataTranserFile", Nothing)

            ' There are three outcomes. If nothing is stored, the current data source is saved. If
            ' the stored value matches the label, nothing changes. If it differs, the user is told
            ' and the value is overwritten.
            If MYOBapp Is Nothing Then
                ' CreateSubKey opens the MYOB key, or creates it if it does not exist. The handle
                ' is closed at once, before SetValue writes the value by its full path.
                My.Computer.Registry.CurrentUser.CreateSubKey("MYOB").Close()
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\MYOB", "BQDataTranserFile", lblBillQuickDataFile.Text)
                'default is velrovio
            ElseIf MYOBapp = lblBillQuickDataFile.Text Then
                'do nothing
            Else
                ' The message offers only OK, so the user is informed but cannot stop the new data
                ' source from replacing the stored one.
                MessageBox.Show("The VelroVio data file for data transfer is being changed!", "WELLEZA MYOB Integration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                My.Computer.Registry.CurrentUser.CreateSubKey("MYOB").Close()
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\MYOB", "BQDataTranserFile", lblBillQuickDataFile.Text)
            End If

            Cursor.Current = Cursors.Default
            Application.DoEvents()
            ' PerformClick runs cmdLoad's handler while Loading still holds its earlier value.
            ' Loading becomes False only after that handler returns.
            cmdLoad.PerformClick()
            Loading = False
        Catch ex As Exception
            MessageBox.Show("Form Load Error! Close the form & re-open." & vbCrLf & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Reconfigures the shared send-filter controls for the item at ItemNumber. The Select matches
    ''' on the item's string, so a value with no matching case only makes Grp2 and Grp3 visible and
    ''' enables optNever. Each case sets only some properties, and any property a case leaves alone
    ''' keeps the value the previously shown item gave it. For example, ACCOUNTS sets neither
    ''' Grp1.Text nor optAlways.
    ''' </summary>
    Private Sub fp_FillSendCombos(ByVal ItemNumber As Short)
        Dim fs_SQLString As String    'to form SQL strings for tables
        ' Both groups start visible on every call, and each case hides what it does not use. This
        ' also undoes hiding done for an earlier item, such as INV hiding Grp2.
        Grp2.Visible = True
        Grp3.Visible = True 'changed this to for separating combos need for activity codes
        ' Re-enabling optNever here undoes the TE case, which checks and disables it. Without this
        ' line, optNever would stay disabled after the user moves from TE to any other item.
        optNever.Enabled = True
        Select Case fs_SendItemList(ItemNumber)
            Case "ACTIVITY"
                Grp2.Text = "Activity Code Filters"
                Grp3.Text = "Activity Group Filters"
                Grp1.Text = "Last Modified Filters"
                chkDoNotSend.Text = "Do Not Send Activity Codes"
                Grp3.Visible = False 'removing right filter needed for activity codes only tab
                GrpAccount.Visible = True 'income account can be used for all filters
                GrpAccount.Top = 202
                GrpAccount.Text = "Required For Billable Activities"
                lblAccount1.Text = "Income Account"
                lblAccount2.Visible = True
                cmb4b.Visible = True
                optAlways.Visible = True

                fs_SQLString = "SELECT ActivityID as ID, ActivityDescription as Description FROM Activity ORDER BY ActivityID;"
                ' cmb2a and cmb2b are bound to the same table, so both combos of the pair offer
                ' the same list of codes.
                dtActivity = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)

                ' Clearing DataSource first detaches the table from the previous item before the
                ' new one is bound. This pattern repeats in every case.
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtActivity
                cmb2b.DataSource = dtActivity

                ' This query and the tax-code query below go through BQMYOBMain.myODBCConn, not
                ' BQConn, so they need the ODBC connection to be usable when an item that has
                ' account combos is shown.
                fs_SQLString = "SELECT AccountNumber,AccountName as Name FROM Accounts WHERE (AccountClassificationID='I' AND AccountTypeID='D') ORDER BY AccountNumber;"
                dtAG = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, fs_SQLString, 1, 50000, 50000, True)
                cmb4a.DataSource = Nothing
                cmb4a.DataSource = dtAG

                fs_SQLString = "SELECT TaxCode as Code,TaxCodeDescription AS Description,TaxCodeTypeID as Type,TaxPercentageRate as Rate FROM TaxCodes;"
                dtExpG = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, fs_SQLString, 1, 50000, 50000, True)
                cmb4b.DataSource = Nothing
                cmb4b.DataSource = dtExpG


                ' The separate income-account combo is shown only for EXPENSEITEM, so the cases
                ' that show account combos hide it again here.
                cmbInAcct.Visible = False
                lblIncomeAcct.Visible = False
            Case "EXPENSEITEM"
                Grp2.Text = "Expense Item Filters"
                Grp3.Text = "Expense Group Filters"
                Grp1.Text = "Last Modified Filters"
                chkDoNotSend.Text = "Do Not Send Expense Codes"
                Grp3.Visible = False 'removing right filter needed for activity codes only tab
                optAlways.Visible = True
                GrpAccount.Visible = True
                GrpAccount.Top = 202
                GrpAccount.Text = "Required For Sending Expenses As Items Bought"
                lblAccount1.Text = "Expense Account"
                lblAccount2.Visible = True
                cmb4b.Visible = True

                fs_SQLString = "SELECT ExpID as ID, ExpDescription as Description FROM Expense ORDER BY ExpID;"
                dtExpense = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtExpense
                cmb2b.DataSource = dtExpense

                ' cmb4a offers detail accounts in the EXP or COS classifications. cmb4b gets the
                ' same tax-code list as ACTIVITY.
                fs_SQLString = "SELECT AccountNumber,AccountName as Name FROM Accounts WHERE ((AccountClassificationID='EXP' AND AccountTypeID='D') or (AccountClassificationID='COS' AND AccountTypeID='D')) ORDER BY AccountNumber;"
                dtAG = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, fs_SQLString, 1, 50000, 50000, True)
                cmb4a.DataSource = Nothing
                cmb4a.DataSource = dtAG

                fs_SQLString = "SELECT TaxCode as Code,TaxCodeDescription AS Description,TaxCodeTypeID as Type,TaxPercentageRate as Rate FROM TaxCodes;"
                dtExpG = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, fs_SQLString, 1, 50000, 50000, True)
                cmb4b.DataSource = Nothing
                cmb4b.DataSource = dtExpG

                fs_SQLString = "SELECT AccountNumber,AccountName as Name,AccountClassificationID as Type FROM Accounts WHERE((AccountClassificationID='I' or AccountClassificationID='OI') AND AccountTypeID='D') ORDER BY AccountNumber;"
                dtExpInc = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, fs_SQLString, 1, 50000, 50000, True)
                cmbInAcct.DataSource = Nothing
                cmbInAcct.DataSource = dtExpInc
                cmbInAcct.Visible = True
                lblIncomeAcct.Visible = True

            Case "EMP"
                Grp2.Text = "Employee Filters"
                Grp3.Text = "Employee Group Filters"
                Grp1.Text = "Last Modified Filters"
                chkDoNotSend.Text = "Do Not Send Employees"
                Grp3.Visible = False
                GrpAccount.Visible = False
                optAlways.Visible = True
                ' Employees are the rows where IsSub is NULL or 0. VENDOR below takes the rows
                ' where IsSub = -1 from the same table, and TE takes every row.
                fs_SQLString = "SELECT EmployeeID as ID, EmpLName as Last_Name, EmpFName as First_Name FROM Employee WHERE IsSub IS NULL OR IsSub = 0 ORDER BY EmployeeID;"
                dtEmp = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtEmp
                cmb2b.DataSource = dtEmp
            Case "VENDOR"
                Grp2.Text = "Vendor Filters"
                Grp3.Text = "Vendor Group Filters"
                Grp1.Text = "Last Modified Filters"
                chkDoNotSend.Text = "Do Not Send Vendors"
                Grp3.Visible = False
                GrpAccount.Visible = False
                optAlways.Visible = True
                fs_SQLString = "SELECT EmployeeID as ID, EmpLName as Last_Name, EmpFName as First_Name FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID;"
                dtVendor = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtVendor
                cmb2b.DataSource = dtVendor
            Case "CLIENT"
                Grp3.Visible = False
                GrpAccount.Visible = False
                Grp2.Text = "Client Filters"
                Grp3.Text = "Client Group Filters"
                Grp1.Text = "Last Modified Filters"
                chkDoNotSend.Text = "Do Not Send Clients"
                optAlways.Visible = True
                fs_SQLString = "SELECT ClientID as ID, ClientLName as Last_Name, ClientFName as First_Name, ClientCompany as Company FROM Client ORDER BY ClientID;"
                dtClient = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtClient
                cmb2b.DataSource = dtClient
            Case "PROJECT"
                GrpAccount.Visible = False
                Grp3.Visible = False
                Grp2.Text = "Project Filters"
                Grp3.Text = "Project Group Filters"
                Grp1.Text = "Last Modified Filters"
                chkDoNotSend.Text = "Do Not Send Projects"
                optAlways.Visible = True

                fs_SQLString = "SELECT ProjectID as ID, ProjectName as Name FROM Project ORDER BY ProjectID;"
                dtProject = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtProject
                cmb2b.DataSource = dtProject
            Case "TE"
                GrpAccount.Visible = False
                Grp1.Text = "Time Entry Date Filters"
                Grp2.Text = "Employee/Vendor Filters"
                Grp3.Text = "Project Filters"
                chkDoNotSend.Text = "Do Not Send Time Entries"
                ' Time entries cannot choose an overwrite mode. optNever is forced on and
                ' disabled, and optAlways and optMostRecent are hidden.
                optAlways.Visible = False
                optNever.Visible = True
                optNever.Checked = True
                optNever.Enabled = False
                optMostRecent.Visible = False

                ' This query overwrites dtEmp with every Employee row, including the IsSub = -1
                ' rows. Any later reader of dtEmp therefore sees the last query that was run.
                fs_SQLString = "SELECT EmployeeID as ID, EmpLName as Last_Name, EmpFName as First_Name FROM Employee ORDER BY EmployeeID;"
                dtEmp = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtEmp
                cmb2b.DataSource = dtEmp

                ' TE is the only case that fills the cmb3 pair. Grp3 stays visible here because
                ' this case does not hide it after the reset at the top.
                fs_SQLString = "SELECT ProjectID as ID, ProjectName as Name FROM Project ORDER BY ProjectID;"
                dtProject = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb3a.DataSource = Nothing
                cmb3b.DataSource = Nothing
                cmb3a.DataSource = dtProject
                cmb3b.DataSource = dtProject


            Case "INV"
                GrpAccount.Visible = True
                ' With Grp2 and Grp3 hidden, the account group moves up to 144. ACTIVITY and
                ' EXPENSEITEM place it at 202, below Grp2.
                GrpAccount.Top = 144
                GrpAccount.Text = "Required For Invoices"
                lblAccount1.Text = "Account Number"
                lblAccount2.Visible = False
                cmb4b.Visible = False

                Grp1.Text = "Invoice Date Filters"
                Grp2.Visible = False
                Grp3.Visible = False

                optAlways.Visible = True
                optNever.Visible = True
                chkDoNotSend.Text = "Do Not Send Invoices"

                fs_SQLString = "SELECT AccountNumber,AccountName as Name,AccountClassificationID as Type FROM Accounts WHERE((AccountTypeID='B' or AccountClassificationID='I' or AccountClassificationID='OI' or AccountClassificationID='COS') AND (AccountTypeID='D')) ORDER BY AccountNumber;"
                dtAG = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, fs_SQLString, 1, 50000, 50000, True)
                cmb4a.DataSource = Nothing
                cmb4a.DataSource = dtAG

                cmbInAcct.Visible = False
                lblIncomeAcct.Visible = False

                ' This checkbox is made visible only here, and no case hides it again.
                chkZeroJointInv.Visible = True
            Case "PAYMENT"

                GrpAccount.Visible = True
                GrpAccount.Top = 144
                GrpAccount.Text = "Required For Payments"
                lblAccount1.Text = "Deposit Account"
                lblAccount2.Visible = False
                cmb4b.Visible = False

                Grp1.Text = "Payment Date Filters"
                Grp2.Visible = False
                Grp3.Visible = False

                chkDoNotSend.Text = "Do Not Send Payments"
                optAlways.Visible = True
                optNever.Visible = True
                ' Deposit accounts are all rows with AccountTypeID 'B', sorted by AccountNumber.
                ' They are read from myODBCConn into dtAG, the same table the other account cases
                ' use.
                fs_SQLString = "SELECT AccountNumber,AccountName as Name,AccountClassificationID as Type FROM Accounts WHERE AccountTypeID='B' ORDER BY AccountNumber;"

                dtAG = gf_GetDataTableMYOB(BQMYOBMain.myODBCConn, fs_SQLString, 1, 50000, 50000, True)
                cmb4a.DataSource = Nothing
                cmb4a.DataSource = dtAG
                cmbInAcct.Visible = False
                lblIncomeAcct.Visible = False
            Case "ACCOUNTS" 'COA AddAccounts
                ' Unlike the other account lists, this one comes from AccountList on BQConn and is
                ' bound to the cmb2 pair rather than to cmb4a.
                fs_SQLString = "SELECT AccountID As ID,AccountName As Name FROM AccountList ORDER BY AccountID;"
                dtAccounts = gf_GetDataTable(BQConn, fs_SQLString, 1, 50000, 50000, True)
                cmb2a.DataSource = Nothing
                cmb2b.DataSource = Nothing
                cmb2a.DataSource = dtAccounts
                cmb2b.DataSource = dtAccounts

                Grp2.Text = "Account Filter"
                Grp1.Visible = True
                Grp2.Visible = True
                Grp3.Visible = False
                GrpAccount.Visible = False
                chkDoNotSend.Text = "Do not Send Accounts"
        End Select
    End Sub

    ''' <summary>
    ''' Fills row ItemNumber of fs_SendValues. Column 0 is the loaded marker, and columns 1–3 hold
    ''' the date filter flag, start and end. Columns 4–6 and 7–9 hold the two flag/from/to filter
    ''' pairs. Columns 10–13 hold do-not-send, ignore-last, the overwrite mode (default "3") and the
    ''' last send time (default "Never"). Columns 14–17 are used only by the item indexes tested at
    ''' the end.
    ''' </summary>
    Private Sub fp_GetSendSettings(ByVal ItemNumber As Short)
        Dim AcctNumberPos As Short
        ' AcctNumberPos is the first item-specific column. EXPENSEITEM uses 14, 15 and 16, INV
        ' uses 14 and 17, and PAYMENT uses 14. ACTIVITY writes 14 and 15 as literals.
        AcctNumberPos = 14


        Dim i_item As Short
        i_item = ItemNumber
        ' A row whose column 0 is already "-1" is returned untouched. To read from storage again,
        ' column 0 must first be set to something other than "-1".
        If fs_SendValues(i_item, 0) = "-1" Then Exit Sub
        'no need to read the data again

        fs_SendValues(i_item, 0) = "-1"

        ' Keys are built from the item prefix. For example, index 3 gives
        ' "VENDOR_SEND_DATEFILTER", which defaults to "False" when read.
        fs_SendValues(i_item, 1) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_DATEFILTER", BQConn, "False")
        fs_SendValues(i_item, 2) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_DATEFROM", BQConn, "01/01/1980")
        fs_SendValues(i_item, 3) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_DATETO", BQConn, "01/01/2010")
        fs_SendValues(i_item, 4) = _
             gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_F1ON", BQConn, "False")
        fs_SendValues(i_item, 5) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_F1FROM", BQConn, "")
        fs_SendValues(i_item, 6) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_F1TO", BQConn, "")
        fs_SendValues(i_item, 7) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_F2ON", BQConn, "False")
        fs_SendValues(i_item, 8) = _
             gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_F2FROM", BQConn, "")
        fs_SendValues(i_item, 9) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_F2TO", BQConn, "")
        fs_SendValues(i_item, 10) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_DONOT", BQConn, "0")
        fs_SendValues(i_item, 11) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_IGNORELAST", BQConn, "0")
        fs_SendValues(i_item, 12) = _
            gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_OVERWRITE", BQConn, "3")
        fs_SendValues(i_item, 13) = _
             gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_LASTSEND", BQConn, "Never")

        ' These index tests depend on the list order set in Load: 0 is ACTIVITY, 1 is EXPENSEITEM,
        ' 7 is INV and 8 is PAYMENT. Reordering that list would attach these keys to other items.
        If i_item = 0 Then
            fs_SendValues(i_item, 14) = _
             gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_INCOME_ACCOUNT", BQConn, "")
            fs_SendValues(i_item, 15) = _
           gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_TAX_CODE", BQConn, "")
        End If

        If i_item = 1 Then
            ' Two different keys are involved here. "_SEND_EXP_ACCOUNT" goes to column 16 and
            ' "_SEND_EXPENSE_ACCOUNT" to column 14, so anything reading the expense account has to
            ' use the matching column.
            fs_SendValues(i_item, AcctNumberPos + 2) = _
               gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_EXP_ACCOUNT", BQConn, "")
            fs_SendValues(i_item, AcctNumberPos) = _
               gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_EXPENSE_ACCOUNT", BQConn, "")
            fs_SendValues(i_item, AcctNumberPos + 1) = _
           gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_TAX_CODE", BQConn, "")
        End If
        If i_item = 7 Then
            fs_SendValues(i_item, AcctNumberPos) = _
               gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_ACCOUNT_NUMBER", BQConn, "")
            ' Column 17 is filled only for INV, the only case in fp_FillSendCombos that shows
            ' chkZeroJointInv.
            fs_SendValues(i_item, 17) = _
                 gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_ZEROJOINTINV_FILTER", BQConn, "")
        End If
        ' PAYMENT reuses column 14, the same column INV uses for its account number, but reads a
        ' different key.
        If i_item = 8 Then
            fs_SendValues(i_item, AcctNumberPos) = _
               gf_GetSettings("MYOB", fs_SendItemList(i_item) & "_SEND_DEPOSIT_ACCOUNT", BQConn, "")
        End If

    End Sub
    ''' <summary>
    ''' Fills row ItemNumber of fs_GetValues with the same column layout as columns 0–13 of the send
    ''' rows. The keys use "_GET_" and "_LASTGET" instead, and the overwrite mode defaults to "2"
    ''' rather than "3". No item gets extra columns here.
    ''' </summary>
    Private Sub fp_GetGETSettings(ByVal ItemNumber As Short)
        Dim i_item As Short
        i_item = ItemNumber
        ' This uses the same "-1" marker as the send rows, but in a separate array, so loading an
        ' item's send settings does not mark its get settings as loaded.
        If fs_GetValues(i_item, 0) = "-1" Then Exit Sub
        'no need to read the data again
        fs_GetValues(i_item, 0) = "-1"
        fs_GetValues(i_item, 1) = _
           gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_DATEFILTER", BQConn, "False")
        fs_GetValues(i_item, 2) = _
            gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_DATEFROM", BQConn, "01/01/1980")
        fs_GetValues(i_item, 3) = _
            gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_DATETO", BQConn, "01/01/2010")
        fs_GetValues(i_item, 4) = _
            gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_F1ON", BQConn, "False")
        fs_GetValues(i_item, 5) = _
            gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_F1FROM", BQConn, "")
        fs_GetValues(i_item, 6) = _
             gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_F1TO", BQConn, "")
        fs_GetValues(i_item, 7) = _
             gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_F2ON", BQConn, "False")
        fs_GetValues(i_item, 8) = _
             gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_F2FROM", BQConn, "")
        fs_GetValues(i_item, 9) = _
              gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_F2TO", BQConn, "")
        fs_GetValues(i_item, 10) = _
            gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_DONOT", BQConn, "0")
        fs_GetValues(i_item, 11) = _
            gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_IGNORELAST", BQConn, "0")
        fs_GetValues(i_item, 12) = _
             gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_GET_OVERWRITE", BQConn, "2")
        fs_GetValues(i_item, 13) = _
             gf_GetSettings("MYOB", fs_GetItemList(i_item) & "_LASTGET", BQConn, "Never")

    End Sub
End Class
End Namespace
