Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win

''' <summary>
''' Chart-of-accounts form with a grid tab that shows accounts level by level and a detail tab bound
''' to dsAccList for adding and editing. The grid shows copies built from a join, so every save or
''' delete reloads both the grid and the combos.
''' </summary>
Public Class frmChartOfAccounts
#Region " Variable Declarations "
    ''' <summary>
    ''' Holds AccountList, which is bound to the detail controls and used by daChartOfAcc, plus
    ''' AccountTypes and SubAccount as combo sources. Each is cleared before refill because Fill
    ''' adds to an existing table.
    ''' </summary>
    Dim dsAccList As DataSet = New DataSet
    Dim curMgr As CurrencyManager
    Dim fs_PreviousAccountID As String = String.Empty
    Dim fbAllowRead As Boolean = True 'for read only
    Dim fbAllowAddNew As Boolean = True
    Dim fbAllowUpdate As Boolean = True
    Dim fbAllowDelete As Boolean = True
    Dim fbAllowPrint As Boolean = True
    ''' <summary>
    ''' True from New until the end of the next save.
    ''' </summary>
    Dim fb_IsNewMode As Boolean = False
#End Region

#Region " Constructor "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Assign the connection object to ActiveConnection
        cmdSelectChartOfAcc.Connection = cnGlobal
        cmdInsertChartOfAcc.Connection = cnGlobal
        cmdUpdateChartOfAcc.Connection = cnGlobal
        cmdDeleteChartOfAcc.Connection = cnGlobal

        ' Order matters here. fp_DataBinding binds to AccountList, which exists only after
        ' fp_PopulateGrid fills it, and gp_GetPreferences reads band 0 columns, which exist only
        ' once the grid has its data source.
        fp_FillAccountTypesCombo()
        fp_PopulateGrid()

        'Call the user defined function that binds each textbox control on the form to
        'a column in the table; thereby displaying
        'the value of the binded column in the textbox.
        fp_DataBinding()
        fp_GetRegSettings()
        fp_SetMaxlength()

        gp_GetPreferences(Name, gridChartOfAccounts, gridChartOfAccounts.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_SortFromRegistry(gridChartOfAccounts, Name, "RECORDSOURCE", "RECORDSORT", "AccountID")

    End Sub
#End Region

#Region " Vaidation Functions "
    'Set the max length of the field to be equal to the size of that field as specified in the database     
    Private Sub fp_SetMaxlength()
        txtAccountName.MaxLength = 65
        txtAccountNo.MaxLength = 50
        txtMemo.MaxLength = 95
    End Sub
#End Region

#Region " UDFs "
    'Name: fp_PopulateGrid
    'Purpose: This fills the DataSet with the table's records upon the writing of which
    '         the DataGrid is populated on form load

    Private Sub fp_PopulateGrid()
        Dim ds As DataSet
        Dim nMaxLevel As Integer
        Dim levelCol As DataColumn
        Dim dt As DataTable

        Try
            'Set the SelectCommand to the Select Command which is defined
            'in cmdSelect
            daChartOfAcc.SelectCommand = cmdSelectChartOfAcc
            cmdSelectChartOfAcc.CommandText = "SELECT * FROM AccountList"

            'If dsAccList is filled already then clear the set and reload
            If Not (dsAccList.Tables("AccountList")) Is Nothing Then
                dsAccList.Tables("AccountList").Clear()
            End If

            'Fill the DataSet with the results
            daChartOfAcc.Fill(dsAccList, "AccountList")

            ' The grid is built from a join so it can show the type name. An account whose
            ' AccountTypeID has no match in AccountTypeList is left out of the grid but stays in
            ' dsAccList.
            Dim lsSQL As String = "SELECT AccountTypeList.AccountTypeName, AccountList.* "
            lsSQL &= "FROM AccountList INNER JOIN AccountTypeList ON "
            lsSQL &= "AccountList.AccountTypeID = AccountTypeList.AccountTypeID;"
            dt = gf_GetDataTable(lsSQL, cnGlobal)


            ' Level must exist before fp_CalculateLevel writes into it.
            levelCol = New DataColumn("Level")
            levelCol.DataType = GetType(System.Int32)
            dt.Columns.Add(levelCol)

            nMaxLevel = fp_CalculateLevel(dt)

            ds = fp_CreateHierarchicalDataSet(dt, nMaxLevel)

            'Assign DataSource to the DataGrid
            gridChartOfAccounts.DataSource = ds

        Catch ex As Exception
            MessageBox.Show(ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Writes each row's depth into Level by walking ParentAccountID links up to a top-level
    ''' account, and returns the greatest depth. Example: A has no parent, B's parent is A, C's
    ''' parent is B, giving levels 0, 1 and 2 and a return value of 2.
    ''' </summary>
    Private Function fp_CalculateLevel(ByVal pDataTable As DataTable) As Integer
        Dim maxLevel As Integer = 0
        Dim fxtRow As DataRow
        Dim pId As String
        Dim rows() As DataRow
        Dim level As Integer

        For Each fxtRow In pDataTable.Rows
            level = 0

            ' Both DBNull and an empty string end the walk, so accounts saved with ParentAccountID
            ' = '' count as top-level, just like null.
            pId = CType(IIf(fxtRow("ParentAccountID").Equals(DBNull.Value), "", fxtRow("ParentAccountID")), String)

            While pId <> ""
                'store current node ID
                Dim selCriteria(0) As Object
                selCriteria(0) = pId
                rows = pDataTable.Select("AccountID ='" & pId.ToString.Replace("'", "''") & "'")
                If rows.Length = 0 Then
                    pId = ""
                Else
                    pId = CType(IIf(rows(0)("ParentAccountID").Equals(DBNull.Value), "", rows(0)("ParentAccountID")), String)

                    level += 1
                End If
            End While

            fxtRow("Level") = level
            If level > maxLevel Then
                maxLevel = level
            End If
        Next

        Return maxLevel

    End Function 'CalculateLevel          

    ''' <summary>
    ''' Splits rows into one table per level, Level0 to LevelN, each keyed on AccountID.
    ''' Level(i-1).AccountID is linked to Level(i).ParentAccountID by a relation named after the
    ''' child table, and the MultiBand grid shows these relations as nested bands. For the A/B/C
    ''' example this gives tables Level0 to Level2 and relations "Level1" and "Level2".
    ''' </summary>
    Private Function fp_CreateHierarchicalDataSet(ByVal pDataTable As DataTable, ByVal pHighestLevel As Integer) As DataSet

        Dim hds As DataSet
        Dim ht As DataTable
        Dim hr As DataRow
        Dim fxtRow As DataRow
        Dim fxtCol As DataColumn
        Dim i As Integer
        Dim pi As Integer
        Dim dr As DataRelation
        Dim pcol As DataColumn()
        Dim s, ss As String

        hds = New DataSet("HierarchicalDataSet")

        For i = 0 To pHighestLevel Step 1

            'Select Rows for the specific level
            Dim rows() As DataRow = pDataTable.Select("Level=" & i.ToString)
            If rows Is Nothing Then
            Else
                ht = New DataTable
                ht = pDataTable.Clone()
                ht.TableName = "Level" & i.ToString

                For Each fxtRow In rows
                    hr = ht.NewRow()
                    For Each fxtCol In pDataTable.Columns
                        hr(fxtCol.ColumnName) = fxtRow(fxtCol.ColumnName)
                    Next
                    ht.Rows.Add(hr)
                Next

                pcol = New DataColumn(0) {}
                pcol(0) = ht.Columns("AccountID")

                ' The key gives the parent side of the next relation a unique AccountID.
                ht.PrimaryKey = pcol

                hds.Tables.Add(ht)

                ' A row at level i always has its parent at level i-1, as fp_CalculateLevel counts
                ' them, so every child row finds its parent when the relation is added.
                If i >= 1 Then
                    pi = i - 1
                    ss = "Level" & i.ToString
                    s = "Level" & pi.ToString

                    dr = New DataRelation(ss, hds.Tables(s).Columns("AccountID"), hds.Tables(ss).Columns("ParentAccountID"))
                    hds.Relations.Add(dr)
                End If

            End If
        Next i

        Return hds

    End Function

#End Region

#Region " Form Closing and DB Error Handling "
    'Name: frmChartOfAccounts_FormClosed
    'Purpose: Closes the Chart of Accounts Form
    Private Sub frmChartOfAccounts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Catch up error in this routine
        On Error Resume Next

        'Show the User that the program is executing the form closing routine
        Cursor.Current = Cursors.WaitCursor

        ' Set Registry
        If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
        ' A minimized window is restored first so the saved bounds are the normal ones. When
        ' maximized, only State "2" is written, so the last normal bounds stay stored. On Error
        ' Resume Next lets each later write run even if one fails.
        If WindowState <> FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Name, "Top", Top)
            gf_SaveRegSetting("BQ90", Name, "Height", Height)
            gf_SaveRegSetting("BQ90", Name, "Width", Width)
            gf_SaveRegSetting("BQ90", Name, "Left", Left)
            gf_SaveRegSetting("BQ90", Name, "State", CStr(0))
        ElseIf WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Name, "State", CStr(2))
        End If

        gf_SaveRegSetting("BQ90", Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

        gf_SaveRegSetting("BQ90", Name, "AFC", CType(TB.Tools("kAutofit"), StateButtonTool).Checked)

        gf_SaveRegSetting("BQ90", Name, "BFC", CType(TB.Tools("kBestFit"), StateButtonTool).Checked)

        gp_RegistrySetColWidths(Me, gridChartOfAccounts, gridChartOfAccounts.DisplayLayout.Bands(0).Columns.Count)
        gp_RegistrySetColPos(Me, gridChartOfAccounts, gridChartOfAccounts.DisplayLayout.Bands(0).Columns.Count)

        gp_RegistrySetRowHeight(Me, gridChartOfAccounts)
        SaveGridSort(gridChartOfAccounts, Name, "RECORDSORT", "RECORDSOURCE", "AccountID")

        ' Ends the usage tracking started in Load.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
        'Destroy the form object and release resources
        Me.Dispose()
        Me.Close()
    End Sub

#End Region


#Region " Form Load "
    'Name: frmChartOfAccounts_Load
    'Purpose: loads the Form
    Private Sub frmChartOfAccounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Try
                fp_SetCoASecurity()
                ' Exit Sub keeps the rest of Load from running once the form is closing.
                If fbAllowRead = False Then Me.Close() : Exit Sub
            Catch ex As Exception

            End Try
            'Set the default values
            dsAccList.Tables("AccountList").Columns("IsInActive").DefaultValue = 0
            ' These defaults fill rows created by curMgr.AddNew, so an insert sends 0 rather than
            ' null for fields the detail tab may leave untouched.
            dsAccList.Tables("AccountList").Columns("MYOBLinkID").DefaultValue = 0
            dsAccList.Tables("AccountList").Columns("OpenBalance").DefaultValue = 0

            'Get the Currency Manager of the dataset, which returns a reference to the
            'CurrencyManager for the specified dataMember of a DataMember.  Use the
            'CurrencyManager to synchronize the binding of multiple controls on a form to the 
            'same data source.  It implements DataMember support for complex data binding
            'BindingContext - Gets the collection of BindingManagerBase objects for this form.
            'BindingManagerBase - Gets or sets the BindingManagerBase that is used to manage
            'data binding.
            curMgr = BindingContext(dsAccList.Tables("AccountList"))

            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message())
        End Try
    End Sub
#End Region

#Region " Data Binding "
    ''' <summary>
    ''' All bindings use the same table object, so they share the one CurrencyManager that Load
    ''' stores in curMgr. Binding through another path would give a separate position.
    ''' </summary>
    Private Sub fp_DataBinding()
        cmbAccountType.DataBindings.Add(New Binding("Value", dsAccList.Tables("AccountList"), "AccountTypeID"))
        txtAccountNo.DataBindings.Add(New Binding("Text", dsAccList.Tables("AccountList"), "AccountID"))
        txtAccountName.DataBindings.Add(New Binding("Text", dsAccList.Tables("AccountList"), "AccountName"))
        cmbSubAccount.DataBindings.Add(New Binding("Value", dsAccList.Tables("AccountList"), "ParentAccountID"))
        cmbBalanceDate.DataBindings.Add(New Binding("Value", dsAccList.Tables("AccountList"), "OpenBalanceDate"))
        txtOpeningBalance.DataBindings.Add(New Binding("Value", dsAccList.Tables("AccountList"), "OpenBalance"))
        chkIsActive.DataBindings.Add(New Binding("Checked", dsAccList.Tables("AccountList"), "IsInActive"))
        txtMemo.DataBindings.Add(New Binding("Text", dsAccList.Tables("AccountList"), "AccountDesc"))
    End Sub
#End Region

#Region " Control Loading "
    'Name: fp_FillAccountTypesCombo
    'Purpose: Loads the Account Types from AccountTypesList table
    Private Sub fp_FillAccountTypesCombo()
        ' The SubAccount list is an inner join, so an account whose type is missing from
        ' AccountTypeList is not offered as a parent.
        Try

            'Variable to store the SQL string
            Dim lsSQL As String = String.Empty

            'These fields are taken from the AccountTypes table
            lsSQL = "SELECT * FROM AccountTypeList"

            'Fill the data adapter
            Dim daAccountTypes As New OleDb.OleDbDataAdapter(lsSQL, cnGlobal)

            'Fill the AccountTypes table
            If Not dsAccList.Tables("AccountTypes") Is Nothing Then
                dsAccList.Tables("AccountTypes").Clear()
            End If

            daAccountTypes.Fill(dsAccList, "AccountTypes")

            'First set the datasource to nothing before DataBinding above.
            'We do this otherwise the DataBinding would not change when
            'a new datasource is specified.
            cmbAccountType.DataSource = Nothing

            'Assign the list of AccountTypes to combobox's datasource
            cmbAccountType.DataSource = dsAccList.Tables("AccountTypes")

            'Speifiy the name of the column that you want to appear for 
            'selection in the dropdown.
            cmbAccountType.DisplayMember = "AccountTypeName"

            'Specify what column contains the values for the DisplayMember field.
            cmbAccountType.ValueMember = "AccountTypeID"

            'These fields are taken from the AccountTypes & Account tables
            lsSQL = "SELECT AccountID,AccountName,AccountTypeName,ParentAccountID "
            lsSQL = lsSQL & "FROM AccountTypeList INNER JOIN AccountList ON "
            lsSQL = lsSQL & "AccountTypeList.AccountTypeID = AccountList.AccountTypeID;"


            'Change the data adapter's Select Comand to the above statement
            daAccountTypes.SelectCommand.CommandText = lsSQL

            'Fill the SubAccount table
            If Not dsAccList.Tables("SubAccount") Is Nothing Then
                dsAccList.Tables("SubAccount").Clear()
            End If


            daAccountTypes.Fill(dsAccList, "SubAccount")

            'First set the datasource to nothing before DataBinding above.
            'We do this otherwise the DataBinding would not change when
            'a new datasource is specified.
            cmbSubAccount.DataSource = Nothing

            'Assign the above retrieved list of SubAccounts to combobox's datasource
            cmbSubAccount.DataSource = dsAccList.Tables("SubAccount")

            'Speifiy the name of the column that you want to appear for 
            'selection in the dropdown.
            cmbSubAccount.DisplayMember = "AccountName"

            'Specify what column contains the values for the DisplayMember field.
            cmbSubAccount.ValueMember = "AccountID"

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

#End Region

#Region " Form Functions "
    Private Sub gridChartOfAccounts_BeforeCustomRowFilterDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCustomRowFilterDialogEventArgs) Handles gridChartOfAccounts.BeforeCustomRowFilterDialog
        Dim lo_dlg As New clsCustomFilter(e, "Custom Filter", 300)
    End Sub

    Private Sub gridChartOfAccounts_BeforeRowFilterDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowFilterDropDownEventArgs) Handles gridChartOfAccounts.BeforeRowFilterDropDown
        ' The type and inactive columns keep the grid's own filter drop-down.
        If Not e.Column.Key = "AccountTypeName" And Not e.Column.Key = "IsInActive" Then
            Dim lo_dlg As New clsCustomFilter(e)
        End If

    End Sub

    Private Sub fp_ShowSelectedRowDetails()
        Dim lsAccountNo As String = String.Empty

        ' With no rows there is no active row to read.
        If gridChartOfAccounts.Rows.Count = 0 Then
            Exit Sub
        End If

        TabChartOfAccounts.Tabs(1).Selected = True
        TB.Tools("kEdit").SharedProps.Enabled = fbAllowUpdate
        TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate

        lsAccountNo = CType(gridChartOfAccounts.ActiveRow.Cells("AccountID").Value, String)
        fp_DisplayRecord(lsAccountNo)

        'Set the fields to read only
        fp_SetControlsReadOnly(True)

    End Sub

#End Region

#Region " Form Events "
    Private Sub gridChartOfAccounts_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridChartOfAccounts.DoubleClickRow
        fp_Edit()
    End Sub

    Private Sub gridChartOfAccounts_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridChartOfAccounts.InitializeLayout
        Dim oBand As UltraGridBand
        For Each oBand In e.Layout.Bands
            ' These settings run for every band, since each level is its own band. Headers are
            ' shown only on band 0 so nested levels do not repeat them.
            oBand.Columns("AccountTypeID").Hidden = True
            oBand.Columns("OpenBalanceDate").Hidden = True
            oBand.Columns("LastUpdated").Hidden = True
            oBand.Columns("QBLinkID").Hidden = True
            oBand.Columns("SBALinkID").Hidden = True
            oBand.Columns("PTLinkID").Hidden = True
            oBand.Columns("MYOBLinkID").Hidden = True
            oBand.Columns("AccountDesc").Hidden = True
            oBand.Columns("ParentAccountID").Hidden = True
            oBand.Columns("Level").Hidden = True
            oBand.ColHeadersVisible = False
            gridChartOfAccounts.DisplayLayout.Bands(0).ColHeadersVisible = True

            'AID
            oBand.Columns("AccountID").Width = 90
            oBand.Columns("AccountID").Header.VisiblePosition = 1
            oBand.Columns("AccountID").Header.Caption = "Number"
            oBand.Columns("AccountID").Header.Appearance.TextHAlign = HAlign.Center
            oBand.Columns("AccountID").CellAppearance.TextHAlign = HAlign.Left
            oBand.Columns("AccountID").AllowRowFiltering = DefaultableBoolean.True

            'AccountName
            oBand.Columns("AccountName").Header.VisiblePosition = 2
            oBand.Columns("AccountName").Header.Caption = "Name"
            oBand.Columns("AccountName").Width = 100
            oBand.Columns("AccountName").Header.Appearance.TextHAlign = HAlign.Left
            oBand.Columns("AccountName").CellAppearance.TextHAlign = HAlign.Left
            oBand.Columns("AccountName").AllowRowFiltering = DefaultableBoolean.True

            'Account Type Name()
            oBand.Columns("AccountTypeName").Header.Caption = "Type"
            oBand.Columns("AccountTypeName").Width = 130
            oBand.Columns("AccountTypeName").Header.VisiblePosition = 3
            oBand.Columns("AccountTypeName").Header.Appearance.TextHAlign = HAlign.Left
            oBand.Columns("AccountTypeName").CellAppearance.TextHAlign = HAlign.Left
            oBand.Columns("AccountTypeName").AllowRowFiltering = DefaultableBoolean.True

            'AccountBalance()
            oBand.Columns("OpenBalance").Header.Caption = "Balance"
            oBand.Columns("OpenBalance").Width = 130
            oBand.Columns("OpenBalance").Header.VisiblePosition = 4
            oBand.Columns("OpenBalance").Header.Appearance.TextHAlign = HAlign.Right
            oBand.Columns("OpenBalance").CellAppearance.TextHAlign = HAlign.Right
            oBand.Columns("OpenBalance").Format = "c" 'set the currency format
            oBand.Columns("OpenBalance").FormatInfo = BQNumberFormatInfo 'set the currency format


            ' IsInactive
            oBand.Columns("IsInActive").Header.Caption = "Inactive"
            oBand.Columns("IsInActive").Width = 50
            oBand.Columns("IsInActive").Header.VisiblePosition = 5
            oBand.Columns("IsInActive").Style = ColumnStyle.CheckBox
            oBand.Columns("IsInActive").DefaultCellValue = False ' build:1870 fill default value for Is In Active field.
            oBand.Columns("IsInActive").AllowRowFiltering = DefaultableBoolean.True

        Next

        '  'Currency
        txtOpeningBalance.FormatString = CurrencyFormat
        txtOpeningBalance.FormatProvider = BQNumberFormatInfo

        'Set the GridLook
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand

        ' Count - 1 is the index of the deepest band.
        gp_SetColorScheme(sender, False, False, True, True, 10, e.Layout.Bands.Count - 1) 'Call the sub that sets the Color Scheme of the grids

        With e.Layout.Override
            .AllowDelete = DefaultableBoolean.False
            ' The grid is view-only. Edits go through the detail tab and SQL, after which the grid
            ' is rebuilt.
            .AllowUpdate = DefaultableBoolean.False
            .HeaderAppearance.TextHAlign = HAlign.Center
            .HeaderClickAction = HeaderClickAction.SortMulti
            .SelectTypeRow = SelectType.Single
            .ExpansionIndicator = ShowExpansionIndicator.CheckOnExpand
            .RowFilterMode = RowFilterMode.AllRowsInBand
            ' This later assignment replaces SelectType.Single above and allows several rows to be
            ' selected for delete.
            .SelectTypeRow = SelectType.Extended
            .SelectTypeCell = SelectType.None
            .CellClickAction = CellClickAction.RowSelect

        End With
    End Sub

    Private Sub cmbAccountType_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccountType.AfterCloseUp
        ' Rebuilds the parent list for the chosen type. The account itself and all its descendants
        ' are left out, because picking one of them as parent would close a loop in the tree, and
        ' fp_CalculateLevel would then follow that loop without end.
        If cmbAccountType.Text.Trim <> "" Then
            Dim dvCmbSubAccount As DataView = New DataView(dsAccList.Tables("SubAccount"))

            'Filter out the current Account ID from the Sub Account list
            Dim lsAccountID As String
            If fb_IsNewMode Then
                ' A new account has no descendants. "''" keeps NOT IN ('') a valid filter
                ' expression.
                lsAccountID = "''"
            Else
                lsAccountID = ff_GetAllChildNodes(txtAccountNo.Text.Trim)
                If lsAccountID = "" Then
                    lsAccountID = "''"
                End If

            End If

            If lsAccountID = "" Then
                cmbSubAccount.DataSource = Nothing
            Else
                Dim lsSubAccVal As String
                ' The current parent is read before the rebind and written back once the filtered
                ' view is attached.
                lsSubAccVal = CType(cmbSubAccount.Value, String)
                Dim lsAccType As String
                lsAccType = CType(cmbAccountType.ActiveRow.Cells("AccountTypeName").Value, String)

                Dim lsFilter As String
                lsFilter = "(AccountID <> '" & txtAccountNo.Text.Trim.Replace("'", "''") & "'"
                lsFilter = lsFilter & " AND   AccountID NOT IN (" & lsAccountID & ")"
                ' Only accounts of the same type are offered, so a parent and its sub-accounts
                ' share one type, which the save cascade keeps when the type changes.
                lsFilter = lsFilter & " AND AccountTypeName ='" & lsAccType & "')"
                dvCmbSubAccount.RowFilter = lsFilter
                dvCmbSubAccount.Sort = "AccountTypeName"
                dvCmbSubAccount.RowStateFilter = DataViewRowState.CurrentRows

                cmbSubAccount.DataSource = dvCmbSubAccount
                cmbSubAccount.Value = lsSubAccVal
            End If
        End If
    End Sub

    Private Sub cmbAccountType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbAccountType.InitializeLayout
        'Set the color scheme
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Bands(0)
            'Hide the columns
            .Columns("AccountTypeID").Hidden = True

            'Set the width of the column
            .Columns("AccountTypeName").Width = cmbAccountType.Width - 50
        End With
    End Sub

    Private Sub cmbSubAccount_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbSubAccount.InitializeLayout
        'Set the color scheme
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Bands(0)
            'Set the column layout
            .Columns("AccountID").Width = 100
            .Columns("AccountID").Header.VisiblePosition = 1
            .Columns("AccountID").Header.Caption = "  Account ID"
            .Columns("AccountID").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("AccountID").CellAppearance.TextHAlign = HAlign.Left

            'columns in the right order
            .Columns("AccountName").Header.VisiblePosition = 2
            .Columns("AccountName").Header.Caption = "Name"
            .Columns("AccountName").Width = 150
            .Columns("AccountName").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("AccountName").CellAppearance.TextHAlign = HAlign.Left

            .Columns("AccountTypeName").Header.VisiblePosition = 3
            .Columns("AccountTypeName").Header.Caption = "Type"
            .Columns("AccountTypeName").Width = 150
            .Columns("AccountTypeName").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("AccountTypeName").CellAppearance.TextHAlign = HAlign.Left

            .Columns("ParentAccountID").Hidden = True

        End With
    End Sub

#End Region

#Region " Toolbar Functions "
    'Name: fp_AccountSearch
    'Purpose: Will find the searched data in the grid and select that row
    Private Sub fp_AccountSearch()
        Dim lsMessage As String
        Dim ActRow As UltraGridRow

        ' An empty search box does nothing.
        If CType(TB.Tools("kSearch"), TextBoxTool).Text = "" Then
            Exit Sub
        End If

        Try
            ' The row active before the search is kept so it can be reactivated when nothing
            ' matches.
            ActRow = gridChartOfAccounts.ActiveRow

            If ActRow Is Nothing Then Exit Sub

            ActRow.Selected = True

            If fp_FindRow() = False Then
                MessageBox.Show("That Account doesn't appear listed in the currently viewable list", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                gridChartOfAccounts.ActiveRow = ActRow

                gridChartOfAccounts.ActiveRow.Selected = True

                'search for nothing to restore row
                If Not ActRow Is Nothing Then
                    gridChartOfAccounts.ActiveRow = ActRow

                    CType(TB.Tools("kSearch"), TextBoxTool).Text = ActRow.Cells("AccountID").Text & ""
                End If
                gridChartOfAccounts.ActiveRow.Selected = True
            End If

        Catch ex As Exception
            lsMessage = ex.Message() & vbCrLf
            lsMessage = lsMessage & "(" & ex.StackTrace & ")" & vbCrLf
            MessageBox.Show(lsMessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub
    ''' <summary>
    ''' With an empty grid no Return runs, and the function yields False, the Boolean default.
    ''' </summary>
    Function fp_FindRow() As Boolean
        ' Structured Exception Handler
        Try
            If gridChartOfAccounts.Rows.Count >= 1 Then
                Dim objCustomizeGridControl As New clsCustomizeGridControl
                Return objCustomizeGridControl.SearchInGrid(gridChartOfAccounts, CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim, New String(2) {"AccountID", "AccountName", "AccountTypeName"})
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    'Name: TB_ToolClick
    'Purpose: Determines action based on which button on the toolbar has been pressed
    '=============================================================
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim Cmd As String = e.Tool.Key
        Select Case Cmd
            Case "kSave"
                'Saves the Data entry to its datasource
                If TB.Tools("kSave").SharedProps.Enabled Then
                    TB.Tools("kSave").SharedProps.Enabled = False
                    fp_Save()
                    fs_PreviousAccountID = ""
                    TB.Tools("kSave").SharedProps.Enabled = True
                End If
            Case "kCancel"
                'Cancels the details entered and clears the form
                If gridChartOfAccounts.Selected.Rows.Count <> 0 Then
                    TB.Tools("kEdit").SharedProps.Enabled = fbAllowUpdate
                End If
                TB.Tools("kTBNew").SharedProps.Enabled = fbAllowAddNew
                TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate
                TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete
                ' CancelCurrentEdit below drops unsaved changes, including a row just added by
                ' kTBNew, before the list tab is shown.
                TB.Tools("kBack").SharedProps.Enabled = True
                'Fix #2299
                curMgr.CancelCurrentEdit()
                fb_IsNewMode = False
                'Fix 3862
                TabChartOfAccounts.Tabs(0).Selected = True
                Me.Text = "Chart of Accounts"
            Case "kBack"
                TabChartOfAccounts.Tabs(0).Selected = True
                Me.Text = "Chart of Accounts"
            Case "kEdit"
                'Edit the details of the selected account
                fp_Edit()
            Case "kTBNew"
                'Create New Account
                fp_SetControlsReadOnly(False)
                fp_CreateNewAccount()
                fs_PreviousAccountID = ""
            Case "kDelete"
                'Delete the selected account
                fp_DeleteAccount()
            Case "kClose"
                'calls form close function
                Me.Close()
            Case "kPrint"
                Dim lsReportName As String

                Cursor.Current = Cursors.WaitCursor

                'Print Report
                lsReportName = gs_ReportDir & "Accounting\Chart of Accounts.rpt"
                gp_PrintReport("PV", lsReportName, "", 0, New String(0) {}, New String(0) {}, "", False, "", False)

                Cursor.Current = Cursors.Default
            Case "kAutofit"
                ' Events are off while the partner button is changed, so setting Checked does not
                ' raise ToolClick again. Clicking the checked button checks it again, so exactly
                ' one of Auto Fit and Best Fit stays on.
                TB.EventManager.AllEventsEnabled = False
                If CType(TB.Tools("kAutofit"), StateButtonTool).Checked Then
                    'if autofit is checked then best fit is not
                    CType(TB.Tools("kBestFit"), StateButtonTool).Checked = False
                    gridChartOfAccounts.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
                Else
                    CType(TB.Tools("kAutofit"), StateButtonTool).Checked = True
                End If
                TB.EventManager.AllEventsEnabled = True
            Case "kBestFit"
                TB.EventManager.AllEventsEnabled = False
                If CType(TB.Tools("kBestFit"), StateButtonTool).Checked Then
                    'if best fit is checked then autofit is not
                    CType(TB.Tools("kAutofit"), StateButtonTool).Checked = False
                    Dim objCustomizeGridControl As New clsCustomizeGridControl
                    objCustomizeGridControl.PerformBestFit(gridChartOfAccounts, gridChartOfAccounts.DisplayLayout.Bands.Count - 1, False)
                Else
                    CType(TB.Tools("kBestFit"), StateButtonTool).Checked = True
                End If
                TB.EventManager.AllEventsEnabled = True
            Case "kHelp"
                gp_ShowHelp(585, Me)

            Case "kQuickBooks"

            Case "kSBA"

            Case "kResetQB", "kResetSBA"

            Case "kFilters"

            Case "kSetFilter"
        End Select
    End Sub

    'Name: fp_Edit
    'Purpose: Opens the selected account for editing
    Private Sub fp_Edit(Optional ByVal pAccountID As String = "")
        ' Without an argument, the active grid row is used, and nothing happens when there is
        ' none. The account number is then locked, so the row's key cannot change during the edit.
        If pAccountID = "" AndAlso Not gridChartOfAccounts.ActiveRow Is Nothing Then
            pAccountID = CType(gridChartOfAccounts.ActiveRow.Cells("AccountID").Value, String)
        End If

        If pAccountID = "" Then
            Exit Sub
        End If

        TabChartOfAccounts.Tabs(1).Selected = True

        fp_DisplayRecord(pAccountID)

        TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate

        'Set the fields to read/write
        fp_SetControlsReadOnly(False)
        Me.Text = "Chart of Accounts [Edit]"
        fs_PreviousAccountID = ""
        fs_PreviousAccountID = txtAccountNo.Text.Trim()
        txtAccountNo.ReadOnly = True

        ' A null parent in the row clears the combo so a previous account's parent does not
        ' remain.
        If Not gridChartOfAccounts.ActiveRow Is Nothing Then
            If gridChartOfAccounts.ActiveRow.Cells("ParentAccountID").Value Is DBNull.Value Then
                cmbSubAccount.Value = Nothing
            End If
        End If

        'Filter out Self and its Descendant from cmbSubAccount.
        Dim dvCmbSubAccount As DataView = New DataView(dsAccList.Tables("SubAccount"))

        If Not cmbAccountType.ActiveRow Is Nothing Then
            'Filter the data view of cmbSubAccount
            Dim lsAccountID As String = ff_GetAllChildNodes(txtAccountNo.Text.Trim)
            ' With no descendants, "''" keeps NOT IN ('') a valid filter.
            If lsAccountID = "" Then
                lsAccountID = "''"
            End If
            Dim lsAccType As String
            lsAccType = CType(cmbAccountType.ActiveRow.Cells("AccountTypeName").Value, String)
            Dim lsFilter As String
            lsFilter = lsFilter & " (AccountID <> '" & txtAccountNo.Text.Trim.Replace("'", "''") & "'"
            lsFilter = lsFilter & " AND   AccountID NOT IN (" & lsAccountID & ")"
            lsFilter = lsFilter & " AND AccountTypeName ='" & lsAccType & "')"
            dvCmbSubAccount.RowFilter = lsFilter
            dvCmbSubAccount.Sort = "AccountTypeName"
            dvCmbSubAccount.RowStateFilter = DataViewRowState.CurrentRows

            cmbSubAccount.DataSource = dvCmbSubAccount
            If Not gridChartOfAccounts.ActiveRow Is Nothing Then
                cmbSubAccount.Value = gridChartOfAccounts.ActiveRow.Cells("ParentAccountID").Value
            End If

        End If

    End Sub

    ' Get All Childnodes
    ' Need to get All child nodes for parent-account
    'Implementation 
    '              1. Get First Level Child nodes from db(SQL-statement)
    '              2. Check if current actNo is not in childnode-array then append it
    '                  So insure not reading same account again
    '              3. Same as above for next level Child nodes
    '              4. Loop (2) TIL The next level Child node has not more child accounts
    '
    Function ff_GetAllChildNodes(ByVal pSelectedAccID As String) As String
        ' Returns every descendant of pSelectedAccID, breadth first, as a quoted comma list for an
        ' IN clause. The account itself is not included, and quotes inside numbers are doubled.
        ' Example: if 100 has children 110 and 120, and 110 has child 111, the result is
        ' "'110','120','111'". An account with no descendants gives an empty string.
        Dim lsReturn As String
        Dim lc_array As ArrayList 'to store Child-nodes
        Dim lodr_dr As OleDb.OleDbDataReader
        Dim li_counter As Integer 'sql execute number 
        Dim ls_current As String
        Dim lcmd_selectChildNode As OleDb.OleDbCommand
        Dim ls_sql As String = String.Empty 'sql-statment to find child nodes

        lodr_dr = Nothing
        lcmd_selectChildNode = New OleDb.OleDbCommand
        lcmd_selectChildNode.Connection = cnGlobal
        ls_current = pSelectedAccID.Trim      'the selected account is the starting node

        Dim lsb_ChildNodes As New System.Text.StringBuilder 'Determine the Order of Appending the child-node

        li_counter = 1
        lc_array = New ArrayList
        ' Add the selected account to find the child nodes of the first level
        lc_array.Add(ls_current)

        Try
            'Loop condition 
            'Implementation:
            '   exec sql If li_counter is bigger than child-nodes stored in lc_array, This means
            '            All child nodes have been read, Counting Step by add 1 each time
            While lc_array.Count >= li_counter
                ' lc_array works as a queue. li_counter points at the next account whose children
                ' are fetched, and the loop ends once it passes the last account found.
                ls_sql = "SELECT AccountID from AccountList WHERE ParentAccountID = ?;"
                lcmd_selectChildNode.CommandText = ls_sql
                lcmd_selectChildNode.Parameters.Clear()
                lcmd_selectChildNode.Parameters.AddWithValue("ParentAccountID", CStr(lc_array(li_counter - 1) & ""))
                lodr_dr = lcmd_selectChildNode.ExecuteReader

                While lodr_dr.Read
                    'add the Child nodes
                    lc_array.Add(lodr_dr("AccountID"))
                    lsb_ChildNodes.Append("'" & CStr(lodr_dr("AccountID") & "").Replace("'", "''") & "',")
                End While
                ' The reader is closed before the next pass because the same command and
                ' connection are used again.
                li_counter = li_counter + 1
                'Must close the object 
                lodr_dr.Close()
            End While

            'Remove the trailing comma
            If lsb_ChildNodes.Length <> 0 Then
                lsb_ChildNodes = lsb_ChildNodes.Remove(lsb_ChildNodes.Length - 1, 1)
            End If

            lsReturn = lsb_ChildNodes.ToString
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            If Not lodr_dr Is Nothing AndAlso Not lodr_dr.IsClosed Then
                lodr_dr.Close()
            End If
            lcmd_selectChildNode = Nothing
        End Try
        Return lsReturn
    End Function

    ''' <summary>
    ''' True locks every detail field for viewing. False opens them all, including the account
    ''' number, which callers lock again for edits.
    ''' </summary>
    Private Sub fp_SetControlsReadOnly(ByVal pFlag As Boolean)
        If pFlag = True Then      ' Chanage readonly to true
            cmbAccountType.ReadOnly = True
            cmbSubAccount.ReadOnly = True
            cmbBalanceDate.ReadOnly = True
            txtAccountNo.ReadOnly = True
            txtAccountName.ReadOnly = True
            txtOpeningBalance.ReadOnly = True
            txtMemo.ReadOnly = True
            chkIsActive.Enabled = False

        Else
            cmbAccountType.ReadOnly = False
            cmbSubAccount.ReadOnly = False
            cmbBalanceDate.ReadOnly = False
            txtAccountNo.ReadOnly = False
            txtAccountName.ReadOnly = False
            txtOpeningBalance.ReadOnly = False
            txtMemo.ReadOnly = False
            chkIsActive.Enabled = True
        End If

    End Sub

#Region " Search Grid "
    ''' <summary>
    ''' Fills the detail fields from the active grid row when it is the requested account or no
    ''' account is requested, and otherwise from a fresh query.
    ''' </summary>
    Public Sub fp_DisplayRecord(ByVal pAccountID As String)


        Try
            Dim lbIfNeedRead As Boolean = False
            If Not gridChartOfAccounts.ActiveRow Is Nothing Then
                ' Access figure out if row is allready read or row is selected by UserSearch
                If pAccountID <> "" And pAccountID <> gridChartOfAccounts.ActiveRow.Cells("AccountID").Text.Trim() Then
                    lbIfNeedRead = True
                Else
                    cmbAccountType.Text = gridChartOfAccounts.ActiveRow.Cells("AccountTypeName").Text.Trim
                    txtAccountNo.Text = gridChartOfAccounts.ActiveRow.Cells("AccountID").Text.Trim
                    txtAccountName.Text = gridChartOfAccounts.ActiveRow.Cells("AccountName").Text.Trim
                    ' IsInActive is -1 for inactive, so multiplying by -1 gives 1, which is
                    ' CheckState.Checked.
                    chkIsActive.CheckState = gridChartOfAccounts.ActiveRow.Cells("IsInActive").Value * -1
                    cmbSubAccount.Value = gridChartOfAccounts.ActiveRow.Cells("ParentAccountID").Value
                    txtOpeningBalance.Text = gridChartOfAccounts.ActiveRow.Cells("OpenBalance").Value.ToString.Trim
                    cmbBalanceDate.Value = gridChartOfAccounts.ActiveRow.Cells("OpenBalanceDate").Text
                    txtMemo.Text = gridChartOfAccounts.ActiveRow.Cells("AccountDesc").Text.Trim
                End If
            Else
                lbIfNeedRead = True
            End If
            ' IF need to Read
            If lbIfNeedRead And pAccountID <> "" Then
                Dim ls_sqlText As String
                ls_sqlText = "SELECT AccountList.AccountID, AccountList.AccountTypeID, AccountList.AccountName, "
                ls_sqlText = ls_sqlText & "AccountList.ParentAccountID, AccountList.AccountDesc, AccountList.OpenBalance, "
                ls_sqlText = ls_sqlText & "AccountList.OpenBalanceDate, AccountList.IsInActive FROM AccountList "
                ls_sqlText = ls_sqlText & "WHERE AccountID = '" & pAccountID.Replace("'", "''") & "';"
                Dim ldt_accounts As DataTable = gf_GetDataTable(ls_sqlText, cnGlobal)
                If Not ldt_accounts Is Nothing Then
                    ' Text and value both come from AccountTypeID, and the value selects the
                    ' matching combo row.
                    cmbAccountType.Text = ldt_accounts.Rows(0)("AccountTypeID") & ""
                    cmbAccountType.Value = ldt_accounts.Rows(0)("AccountTypeID") & ""

                    txtAccountNo.Text = ldt_accounts.Rows(0)("AccountID") & ""
                    txtAccountName.Text = ldt_accounts.Rows(0)("AccountName") & ""
                    If ldt_accounts.Rows(0)("IsInActive") = -1 Then
                        chkIsActive.CheckState = CheckState.Checked
                    Else
                        chkIsActive.CheckState = CheckState.Unchecked
                    End If

                    cmbSubAccount.Value = ldt_accounts.Rows(0)("ParentAccountID") & ""
                    txtOpeningBalance.Text = ldt_accounts.Rows(0)("OpenBalance")
                    cmbBalanceDate.Value = ldt_accounts.Rows(0)("OpenBalanceDate")
                    txtMemo.Text = ldt_accounts.Rows(0)("AccountDesc") & ""
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally

        End Try
    End Sub
#End Region

    'Name: fp_CreateNewAccount
    'Purpose: Creates the new account
    Private Sub fp_CreateNewAccount()
        ' CancelCurrentEdit before AddNew drops any pending edit instead of committing it along
        ' with the new row. The defaults set in Load fill the new row, and kBack stays off until
        ' the account is saved or cancelled.
        TB.Tools("kTBNew").SharedProps.Enabled = fbAllowAddNew
        TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate
        TB.Tools("kEdit").SharedProps.Enabled = fbAllowUpdate
        TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete
        TB.Tools("kBack").SharedProps.Enabled = False

        txtAccountName.Text = String.Empty
        txtAccountNo.Text = String.Empty
        txtAccountNo.ReadOnly = False
        TabChartOfAccounts.Tabs(1).Selected = True
        Me.Text = "Chart of Accounts [New]"
        ' This switches on the duplicate check in fp_Save and the no-descendant filter in the type
        ' combo.
        fb_IsNewMode = True

        curMgr.CancelCurrentEdit()
        curMgr.AddNew()
        cmbBalanceDate.Value = Now.Date

        'Fix 3433
        cmbAccountType.PerformAction(UltraComboAction.FirstRowActive) 'Activate first row in combo
        cmbAccountType.SelectedRow = cmbAccountType.Rows(0)

        fp_SetControlsReadOnly(False)
    End Sub

    ''' <summary>
    ''' Checks the required fields and commits the bound values. New rows are inserted through
    ''' daChartOfAcc, while an edit is written with its own UPDATE, and the grid and combos are
    ''' reloaded either way.
    ''' </summary>
    Private Sub fp_Save()
        Dim lsSQLText As String = String.Empty
        Me.Text = "Chart of Accounts [Details]"
        TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate
        TB.Tools("kEdit").SharedProps.Enabled = fbAllowUpdate
        TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete
        TB.Tools("kBack").SharedProps.Enabled = True

        If txtAccountNo.Text.Trim = "" Or _
           txtAccountName.Text.Trim = "" Or _
            cmbAccountType.Text.Trim = "" Then

            MessageBox.Show("Account Type, Account Number and Account Name are required fields.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If cmbAccountType.Text.Trim = "" Then
                cmbAccountType.Focus()
            ElseIf txtAccountNo.Text.Trim = "" Then
                txtAccountNo.Focus()
            ElseIf txtAccountName.Text.Trim = "" Then
                txtAccountName.Focus()
            End If
            Exit Sub
        Else
            lsSQLText = "SELECT COUNT(AccountID) FROM AccountList WHERE AccountID = '" & txtAccountNo.Text.Trim.Replace("'", "''") & "';"
        End If

        ' The duplicate-number check applies only to new accounts. In edit mode a count of 1 is
        ' the account itself.
        If gf_ExecuteQueryScalar(lsSQLText, Nothing) = 1 And fb_IsNewMode = True Then
            MessageBox.Show("The Account No.' " & txtAccountNo.Text.Trim & " ' is already being used.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAccountNo.SelectAll()
            txtAccountNo.Focus()
            Exit Sub
        End If


        ' The focused control has not lost focus yet, so its typed value is pushed into the row
        ' here, before the row state is checked.
        ' Mono's EndCurrentEdit does not take the controls' values into the row as .NET's does: each binding writes its own.
        For Each b As Binding In curMgr.Bindings : b.WriteValue() : Next
        If Not Me.ActiveControl.DataBindings.Count <= 0 Then
            Me.ActiveControl.DataBindings(0).BindingManagerBase.EndCurrentEdit()
        End If

        If cmbAccountType.Text.Trim <> "" Then cmbAccountType.DataBindings(0).BindingManagerBase.EndCurrentEdit()
        If txtAccountNo.Text.Trim <> "" Then txtAccountNo.DataBindings(0).BindingManagerBase.EndCurrentEdit()
        If txtAccountName.Text.Trim <> "" Then txtAccountName.DataBindings(0).BindingManagerBase.EndCurrentEdit()
        If cmbSubAccount.Text.Trim <> "" Then cmbSubAccount.DataBindings(0).BindingManagerBase.EndCurrentEdit()
        If txtOpeningBalance.Text.Trim <> "" Then txtOpeningBalance.DataBindings(0).BindingManagerBase.EndCurrentEdit()
        If cmbBalanceDate.Text.Trim <> "" Then cmbBalanceDate.DataBindings(0).BindingManagerBase.EndCurrentEdit()

        If txtMemo.Text.Trim <> "" Then txtMemo.DataBindings(0).BindingManagerBase.EndCurrentEdit()


        curMgr.EndCurrentEdit()

        'This event occur when user make selection in grid.
        'No changed event will occur passing by coding.
        'Then we are checking row state before update the record.


        Dim lsNewAccountID As Object
        ' HasChanges only sees values already pushed by the EndCurrentEdit calls above, which is
        ' why those calls come first.
        If dsAccList.HasChanges(DataRowState.Added) Then
            Dim dr() As DataRow
            Try
                dr = dsAccList.Tables("AccountList").Select("AccountID ='" & txtAccountNo.Text.Trim.Replace("'", "''") & "'")
                ' IsInActive and LastUpdated are set on the row directly. IsInActive is stored as
                ' -1 or 0, the form fp_DisplayRecord reads back, and LastUpdated is in UTC.
                If dsAccList.HasChanges() And dr.Length <> 0 Then
                    dr(0).BeginEdit()
                    If chkIsActive.CheckState = CheckState.Checked Then
                        dr(0)("IsInActive") = -1
                    Else
                        dr(0)("IsInActive") = 0
                    End If
                    dr(0)("LastUpdated") = Date.UtcNow
                    dr(0).EndEdit()
                End If

                lsNewAccountID = txtAccountNo.Text.Trim
                ' Only Added rows are passed, so no other pending change in the table is written
                ' by this call.
                daChartOfAcc.Update(dsAccList.Tables("AccountList").Select(Nothing, Nothing, DataViewRowState.Added))
                fp_SetControlsReadOnly(True)
                fp_PopulateGrid()
                fp_FillAccountTypesCombo()
                txtAccountNo.ReadOnly = True
                ' Reopening by number puts the saved account back on the detail tab in edit mode
                ' after the reload.
                fp_Edit(lsNewAccountID)
                gp_ShowConfirmMessage("Data Updated Successfully!", True)
                TB.Tools("kTBNew").SharedProps.Enabled = fbAllowAddNew
            Catch Exc As Exception
                ' RejectChanges drops every pending change in AccountList, including the unsaved
                ' new row.
                dsAccList.Tables("AccountList").RejectChanges()
                gp_ExceptionHandler(Exc, False, True)
            Finally
                fb_IsNewMode = False
            End Try
        ElseIf dsAccList.HasChanges(DataRowState.Modified) Then
            Try
                'fix for #2364 Account: When the Account'type is changed all this child account should inherit the property
                'added normal conditions for checking rows for no change
                'this is used to determine change

                'following condition check current account as parent of existing accounts and
                'same account change AccountTypeId
                ' The stored row, not the grid's active row, gives the type and MYOB link before this edit.
                Dim ldt_stored As DataTable = gf_GetDataTable("SELECT AccountTypeID, MYOBLinkID FROM AccountList WHERE AccountID = ?;", cnGlobal, txtAccountNo.Text.Trim)
                If dsAccList.Tables("AccountList").Select("ParentAccountID = '" & txtAccountNo.Text.Trim.Replace("'", "''") & "'").Length > 0 Then
                    ' A difference from the stored type means the type changed in this edit. Only
                    ' then are sub-accounts updated.
                    If dsAccList.Tables("AccountList").GetChanges(DataRowState.Modified).Rows(0).Item("AccountTypeID") <> CStr(ldt_stored.Rows(0)("AccountTypeID") & "").Trim Then
                        '!!!!!!!!!!!!!!!!!![Important]!!!!!!!!!!!!!!!!!!!!
                        'Warn user for cascade update
                        If MessageBox.Show("By changing the account type of this record," & vbCrLf & _
                                "all the sub account types for this record will also be updated." & vbCrLf & _
                                "Are you sure you want to modify this record?", _
                                "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            ' Answering No leaves the edit pending in the dataset and writes
                            ' nothing.
                            Exit Sub
                        End If

                        'Update All Child Account types
                        'Update on Most Closest account
                        lsSQLText = "UPDATE AccountList SET AccountTypeID = " & cmbAccountType.Value & ""
                        ' The two updates together reach every descendant. The first sets direct
                        ' children, and the second sets rows whose parent is any descendant. With
                        ' 100 -> 110 -> 111, the first sets 110, and the second, with the list
                        ' '110','111', sets 111.
                        lsSQLText = lsSQLText & " WHERE ParentAccountID='" & txtAccountNo.Text.Trim().Replace("'", "''") & "';"
                        gf_ExecuteQuery(lsSQLText, Nothing)
                        'UPDATE Other child nodes
                        Dim lsChildNodeStr As String = ff_GetAllChildNodes(txtAccountNo.Text.Trim)
                        lsSQLText = "UPDATE AccountList SET AccountTypeID = " & cmbAccountType.Value & ""
                        lsSQLText = lsSQLText & " WHERE ParentAccountID IN (" & lsChildNodeStr & ");"
                        gf_ExecuteQuery(lsSQLText, Nothing)
                    End If
                End If
                '========================================
                Dim lsPreviousAccountID As Object
                ' The number field is read-only in edit mode, so this value is both the AccountID
                ' written and the key the WHERE clause matches.
                lsPreviousAccountID = txtAccountNo.Text.Trim
                lsSQLText = "UPDATE AccountList SET "
                lsSQLText = lsSQLText & "  AccountID = '" & txtAccountNo.Text.Trim.Replace("'", "''") & "' "
                lsSQLText += ", AccountTypeID = " & cmbAccountType.Value & ""
                lsSQLText = lsSQLText + ", AccountName = '" & txtAccountName.Text.Trim.Replace("'", "''") & "'"
                ' With no parent selected this writes an empty string, which fp_CalculateLevel
                ' treats as top-level, like null.
                lsSQLText += ", ParentAccountID = '" & CStr(cmbSubAccount.Value & "").Replace("'", "''") & "'"
                lsSQLText = lsSQLText + ", AccountDesc = '" & txtMemo.Text.Trim.Replace("'", "''") & "' "
                lsSQLText = lsSQLText + ", OpenBalance = " & txtOpeningBalance.Value.ToString.Trim & ""
                ' With no date in the editor, OpenBalanceDate keeps its stored value.
                If Not cmbBalanceDate.Value Is Nothing Then
                    lsSQLText += ", OpenBalanceDate = '" & cmbBalanceDate.Value & "' "
                End If
                ' CheckState.Checked (1) becomes -1 and Unchecked (0) stays 0, the same encoding
                ' used for inserts.
                lsSQLText = lsSQLText + ", IsInActive =" + CType(CType(chkIsActive.CheckState, Integer) * -1, String) & ""
                ' MYOBLinkID is carried over from the stored row, with null written as 0.
                lsSQLText += ", MYOBLinkID = " & IIf(ldt_stored.Rows(0)("MYOBLinkID") Is DBNull.Value, 0, ldt_stored.Rows(0)("MYOBLinkID") & "")
                ' Date literals are quoted for the SQL provider and wrapped in # for any other
                ' provider.
                If UCase(gs_DataProvider) = "SQL" Then
                    lsSQLText = lsSQLText + ", LastUpdated = '" & Date.UtcNow & "' "
                Else
                    lsSQLText = lsSQLText + ", LastUpdated = #" & Date.UtcNow & "# "
                End If

                lsSQLText += "WHERE AccountID= '" & CStr(lsPreviousAccountID).Replace("'", "''") & "';"

                'Execute update query here
                gf_ExecuteQuery(lsSQLText, Nothing)

                'Repopulate Grid and Populate Account types combo box
                fp_PopulateGrid()
                fp_FillAccountTypesCombo()

                'Highlight updated row
                fp_Edit(lsPreviousAccountID)

                gp_ShowConfirmMessage("Data Updated Successfully!", True)
                TB.Tools("kTBNew").SharedProps.Enabled = fbAllowAddNew
            Catch ex As Exception
                gp_ExceptionHandler(ex, True, True)
            Finally
                fb_IsNewMode = False
            End Try
        End If
    End Sub

    'Name: fp_DeleteAccount
    'Purpose: Deletes the selected accounts from the listing
    Private Sub fp_DeleteAccount()
        Dim lbDeleted As Boolean
        Dim lbHasSub As Boolean
        Dim lsSQL As String = String.Empty
        Dim lsMessage As String = String.Empty

        'Chk if we have any records selected in the grid
        If gridChartOfAccounts.ActiveRow IsNot Nothing Then
            ' With nothing selected, the active row is selected so the loop below has one account
            ' to work on.
            If gridChartOfAccounts.Selected.Rows.Count <= 0 Then
                gridChartOfAccounts.ActiveRow.Selected = True
            End If
        Else
            Exit Sub
        End If

        'Ask Permission from user to delete
        If MessageBox.Show("Are you sure you want to delete the selected account(s)?", "Delete Confirmation", _
                              MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2 _
                              ) = Windows.Forms.DialogResult.Yes Then


            For i As Integer = 0 To gridChartOfAccounts.Selected.Rows.Count - 1
                Dim lsAccountID As String
                'Get AccountId
                lsAccountID = gridChartOfAccounts.Selected.Rows(i).Cells("AccountID").Text & ""
                If lsAccountID <> "" Then
                    ' Accounts that still have sub-accounts are skipped and reported once after
                    ' the loop. Each check runs against the database after earlier deletes in the
                    ' same pass, so a parent is deleted only when all its sub-accounts came
                    ' earlier in the selection and were deleted.
                    lsSQL = "SELECT COUNT(ParentAccountID) FROM AccountList WHERE ParentAccountID = '" & lsAccountID.Trim.Replace("'", "''") & "';"
                    If gf_ExecuteQueryScalar(lsSQL, Nothing) <> "0" Then
                        lbHasSub = True
                    Else
                        lsSQL = "DELETE FROM AccountList WHERE (AccountID='" & lsAccountID.Replace("'", "''") & "' );"
                        'Delete account
                        gf_ExecuteQuery(lsSQL, Nothing)
                        lbDeleted = True

                    End If

                End If
            Next
        End If
        If lbHasSub = True Then
            MessageBox.Show("Some of the account(s) were not deleted because they had sub-accounts." & vbCrLf & _
                                   "Delete the sub account(s) first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button2)
        End If


        ' The grid and combos are rebuilt only if something was deleted.
        If lbDeleted = True Then
            fp_PopulateGrid()
            fp_FillAccountTypesCombo()
        End If

    End Sub

    Private Sub TabChartOfAccounts_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabChartOfAccounts.SelectedTabChanged
        Dim lsCurrentTab As String

        lsCurrentTab = TabChartOfAccounts.SelectedTab.Key

        ' The grid tab offers list actions, and the detail tab offers save, cancel and back.
        If lsCurrentTab = "kGeneral" Then
            TB.Tools("kDelete").SharedProps.Visible = True
            TB.Tools("kGridFit").SharedProps.Visible = True
            TB.Tools("kSave").SharedProps.Visible = False
            TB.Tools("kCancel").SharedProps.Visible = False
            TB.Tools("kBack").SharedProps.Visible = False
            TB.Tools("kEdit").SharedProps.Visible = True

        ElseIf lsCurrentTab = "kNewAccount" Then
            TB.Tools("kDelete").SharedProps.Visible = False
            TB.Tools("kGridFit").SharedProps.Visible = False
            TB.Tools("kSave").SharedProps.Visible = True
            TB.Tools("kCancel").SharedProps.Visible = True
            TB.Tools("kBack").SharedProps.Visible = True
            TB.Tools("kEdit").SharedProps.Visible = False
        End If
    End Sub
#End Region

    Private Sub cmbAccountType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAccountType.KeyDown
        gp_ddkeyup(e, sender, True)
    End Sub

#Region "Security"
    Private Sub fp_SetCoASecurity()
        ' SUPERVISOR, or security switched off, grants everything. Otherwise gi_ChartOfAccounts
        ' entries 1 to 4 gate update, add, delete and print, and a zero in gi_MainSec(45) or
        ' gi_ChartOfAccounts(0) denies the whole form, which Load then closes.
        If gs_UserID.Trim.ToUpper = "SUPERVISOR" Or gb_SecurityOn = False Then
            fbAllowRead = True
            fbAllowAddNew = True
            fbAllowUpdate = True
            fbAllowDelete = True
            fbAllowPrint = True
        Else
            If gi_MainSec(45) = 0 Or gi_ChartOfAccounts(0) = 0 Then
                MessageBox.Show("You do not have permission to access this module", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fbAllowRead = False

            Else
                fbAllowRead = True

                If gi_ChartOfAccounts(1) = 0 Then    'Can change information
                    fbAllowUpdate = False
                    TB.Tools("kSave").SharedProps.Enabled = False
                    TB.Tools("kEdit").SharedProps.Enabled = False
                Else
                    fbAllowUpdate = True
                    TB.Tools("kSave").SharedProps.Enabled = True
                    TB.Tools("kEdit").SharedProps.Enabled = True
                End If

                If gi_ChartOfAccounts(2) = 0 Then    'Can add new account
                    'disable new button
                    TB.Tools("kTBNew").SharedProps.Enabled = False
                    fbAllowAddNew = False

                Else
                    fbAllowAddNew = True
                    TB.Tools("kTBNew").SharedProps.Enabled = True
                End If

                If gi_ChartOfAccounts(3) = 0 Then    'Can delete Account
                    'disable delete button
                    fbAllowDelete = False
                    TB.Tools("kDelete").SharedProps.Enabled = False
                Else
                    fbAllowDelete = True
                    TB.Tools("kDelete").SharedProps.Enabled = True
                End If

                If gi_ChartOfAccounts(4) = 0 Then    'Can print Account
                    'Disable print button
                    fbAllowPrint = False
                    TB.Tools("kPrint").SharedProps.Enabled = False
                Else
                    fbAllowPrint = True
                    TB.Tools("kPrint").SharedProps.Enabled = True
                End If
            End If

        End If

    End Sub
#End Region

#Region " RegSettings "
    'Name:          fp_GetRegSettings
    'Parameters:    none
    'Purpose:       Get the form position and size from registry
    '-------------------------------------------------------------------------------
    Private Sub fp_GetRegSettings()
        Dim ldHorz As Integer
        Dim ldVert As Integer
        gp_GetDefaultXY(Me.Width, Me.Height, ldHorz, ldVert)

        ' A stored State of "2" means maximized, and any other value restores the saved bounds.
        ' The defaults of 614 by 545 match the form's MinimumSize.
        If gf_GetRegSetting("BQ90", Name, "State", "0") <> "2" Then
            SetBounds(gf_GetRegSetting("BQ90", Name, "Left", CStr(ldHorz)), _
                gf_GetRegSetting("BQ90", Name, "Top", CStr(ldVert)), _
                gf_GetRegSetting("BQ90", Name, "Width", "614"), _
                gf_GetRegSetting("BQ90", Name, "height", "545"))
            Application.DoEvents()
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        ' With no saved setting, Auto Fit is on. Best Fit is used only when AFC was saved as
        ' false.
        If CBool(gf_GetRegSetting("BQ90", Name, "AFC", "1")) Then
            CType(TB.Tools("kAutofit"), StateButtonTool).Checked = True
        Else
            CType(TB.Tools("kBestFit"), StateButtonTool).Checked = True
            Dim objCustomizeGridControl As New clsCustomizeGridControl
            objCustomizeGridControl.PerformBestFit(gridChartOfAccounts, False)
        End If

        If gf_GetRegSetting("BQ90", Name, "DockedPosition", "0") = "1" Then
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If

    End Sub
#End Region

    Private Sub gridChartOfAccounts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridChartOfAccounts.KeyDown
        ' The Delete key is subject to the same delete permission as the toolbar button.
        If e.KeyCode = Keys.Delete AndAlso fbAllowDelete Then
            fp_DeleteAccount()
        End If
    End Sub


End Class
