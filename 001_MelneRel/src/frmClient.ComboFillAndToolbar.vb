' Fills the client form's lookup combos (projects, client managers, terms, currencies) from the
' shared OLE DB connection into the form's combo DataSet, and routes toolbar clicks to the form's
' command handlers. Each fill method clears its table in f_dsCombos, refills it, puts an "_Add New
' ..." placeholder row at index 0 and rebinds its combo. The Activated handler compares the form's
' last-refresh time with global per-table change times, refills only the stale combos and then
' records a new refresh time. Validating handlers turn blank tax boxes into 0 and check the five
' custom boxes against the types set in the custom labels. subEnableDisable turns record-dependent
' tools on or off from a record count and permission flags.
Option Strict Off
Option Explicit On

Imports BQInstrument90.clsInstrument
Imports QBLink90.clsQBLink

Imports System.Data.OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports C1.Win.C1Spell
Imports System.IO
Imports System.Security.Permissions
Imports Microsoft.Win32

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.Misc
Imports Infragistics.Shared

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deselects every row in gridClient's Rows collection. BeginUpdate and EndUpdate hold back
    ''' painting during the loop, so the grid redraws once after it rather than once per row.
    ''' </summary>
    Private Sub cmdDeselectAll_Click()
        Dim oGrid As UltraGrid = gridClient
        Dim intCtr As Integer
        If Not oGrid Is Nothing Then
            oGrid.BeginUpdate()
            For intCtr = 0 To oGrid.Rows.Count - 1
                oGrid.Rows(intCtr).Selected = False
            Next intCtr
            oGrid.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the grid filters with False, the same argument the kFilters toolbar tool passes
    ''' when its state button is unchecked.
    ''' </summary>
    Private Sub chkActiveOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActiveOnly.Click
        fp_SetFilters(False)
    End Sub

    Private Sub cboClientMgr_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboClientMgr.InitializeLayout
        Dim Layout As Infragistics.Win.UltraWinGrid.UltraGridLayout = e.Layout
        Dim Band As UltraGridBand

        Layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

        Band = Layout.Bands(0)
        With Band
            'format columns
            With .Columns("EmployeeID")
                .Header.Caption = "ID"
                ' The ID column is given the full width of the combo control, so it fills the
                ' visible dropdown.
                .Width = cboClientMgr.Width
            End With
            With .Columns("EmpFName")
                .Header.Caption = "First Name"
                .Width = 120
            End With
            With .Columns("EmpLName")
                .Header.Caption = "Last Name"
            End With
            With .Columns("EmpTitle")
                .Header.Caption = "Title"
            End With
            With .Columns("IsSub")
                .Header.Caption = "Sub"
                ' Shows the IsSub value as a check box instead of raw text.
                .Style = UltraWinGrid.ColumnStyle.CheckBox
            End With
        End With
        Band = Nothing
        Layout = Nothing

        ' The shared layout and color helpers run after the column setup. gp_SetFirstRowStyle then
        ' styles row 0, which is the "_Add New ..." placeholder that funFillCliMgr inserts at
        ' index 0.
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        Call gp_SetFirstRowStyle(cboClientMgr, 0, "_Add New ...")
    End Sub
    ''' <summary>
    ''' Returns True only when the fill succeeds and client security slot 13 equals 1. It returns
    ''' False when that slot denies access, even though the combo was still filled, and it also
    ''' returns False, its default, on any exception.
    ''' </summary>
    Function funFillProj() As Boolean
        Dim oAdapter As OleDbDataAdapter
        Dim strSQL As String
        Dim oRow As DataRow
        Dim bEmpControl As Boolean
        Try
            ' Employee control applies unless fb_skipEmployeeControl is set, the user ID is
            ' SUPERVISOR in any letter case, or security is off. Under employee control, only
            ' projects listed in EmployeeControl for this user with ControlType 1 are returned.
            If fb_skipEmployeeControl = False And Not gs_UserID.ToUpper = "SUPERVISOR" And gb_SecurityOn Then
                strSQL = "SELECT ProjectID, ProjectName, ClientID, Project.EmployeeID as EmployeeID, ProjectConType" _
                         & " FROM Project " _
                         & " INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
                ' OLE DB binds parameters by position, so the single value added when bEmpControl
                ' is set fills this ? placeholder, whatever name it is given.
                strSQL = strSQL & " WHERE (EmployeeControl.EmployeeID=?) AND (EmployeeControl.ControlType=1) "
                ' Both branches keep only active projects and count a NULL status as active.
                strSQL = strSQL & " AND (ProjectStatus IS NULL OR ProjectStatus='Active')"
                strSQL = strSQL & " ORDER BY Project.ProjectID;"
                bEmpControl = True
            Else
                strSQL = "SELECT ProjectID, ProjectName, ClientID, EmployeeID, ProjectConType" _
                            & " FROM Project" _
                            & " WHERE (ProjectStatus IS NULL OR ProjectStatus='Active')" _
                            & " ORDER BY ProjectID;"
            End If

            oAdapter = New OleDbDataAdapter(strSQL, cnGlobal)
            If bEmpControl Then oAdapter.SelectCommand.Parameters.AddWithValue("EmployeeID", gs_UserID)
            ' Rows are cleared before Fill; otherwise Fill would add the fetched rows to those
            ' left from an earlier refresh.
            If Not f_dsCombos.Tables("Project") Is Nothing Then
                f_dsCombos.Tables("Project").Rows.Clear()
            End If

            'fill the dataset for the combo with appropriate recordset
            oAdapter.Fill(f_dsCombos, "Project")

            ' The placeholder sets only ProjectID, so every other column in that row stays DBNull.
            oRow = f_dsCombos.Tables("Project").NewRow
            oRow.Item("ProjectID") = "_Add New ..."
            f_dsCombos.Tables("Project").Rows.InsertAt(oRow, 0)

            'refresh the combo
            With cmbProj
                ' Setting DataSource to Nothing first makes the combo rebind, even though the same
                ' DataTable instance is assigned again.
                .DataSource = Nothing
                .DataSource = f_dsCombos.Tables("Project")
            End With
            ' Slot 13 of gi_ClientSec decides whether the controls in GroupBox2 can be used.
            If gi_ClientSec(13) <> 1 Then 'this is the security on the Collection Section
                GroupBox2.Enabled = False
                funFillProj = False

            Else
                GroupBox2.Enabled = True
                funFillProj = True

            End If
        Catch ex As Exception
            ' Leaving here skips the result assignment, so the function returns False; Finally
            ' still runs and disposes the adapter.
            Exit Function
        Finally
            oAdapter.Dispose()
        End Try
    End Function
    Function funFillCliMgr() As Boolean
        Dim oAdapter As OleDbDataAdapter
        Dim strSQL As String
        Dim oRow As DataRow
        Try
            'changed on 3/29/06 to add a registry settings
            If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", Me.Name, "ClientShowVendorCheckBox", False) Then
                strSQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle, isSub "
                strSQL = strSQL & "FROM Employee "
                strSQL = strSQL & "WHERE (Status = 'Active' OR Status Is NULL );"
            Else
                strSQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle, isSub "
                strSQL = strSQL & "FROM Employee "
                strSQL = strSQL & "WHERE (Status = 'Active' OR Status Is NULL ) AND (IsSub IS NULL Or IsSub =0);"
            End If

            oAdapter = New OleDbDataAdapter(strSQL, cnGlobal)
            If Not f_dsCombos.Tables("CliMgr") Is Nothing Then
                f_dsCombos.Tables("CliMgr").Rows.Clear()
            End If

            'fill the dataset for the combo with appropriate recordset
            oAdapter.Fill(f_dsCombos, "CliMgr")

            ' The placeholder sets EmployeeID to the caption text; cboClientMgr_InitializeLayout
            ' later styles this row.
            oRow = f_dsCombos.Tables("CliMgr").NewRow
            oRow.Item("EmployeeID") = "_Add New ..."
            f_dsCombos.Tables("CliMgr").Rows.InsertAt(oRow, 0)

            'refresh the combo
            With cboClientMgr
                .DataSource = Nothing
                .DataSource = f_dsCombos.Tables("CliMgr")
                .Enabled = True
            End With
            ' This line is reached only when no step above threw, so True means the combo was
            ' rebound.
            funFillCliMgr = True

        Catch ex As Exception
            Exit Function
        Finally
            oAdapter.Dispose()
        End Try
    End Function

    Function funFillTerms() As Boolean
        Dim oAdapter As OleDbDataAdapter
        Dim strSQL As String
        Dim oRow As DataRow
        Try
            strSQL = "SELECT TermID, Name, GraceDays FROM TermsTable;"

            oAdapter = New OleDbDataAdapter(strSQL, cnGlobal)
            If Not f_dsCombos.Tables("Terms") Is Nothing Then
                f_dsCombos.Tables("Terms").Rows.Clear()
            End If

            'fill the dataset for the combo with appropriate recordset
            oAdapter.Fill(f_dsCombos, "Terms")

            oRow = f_dsCombos.Tables("Terms").NewRow
            ' Unlike the project and manager lists, the placeholder gets a fresh Guid in the key
            ' column and its caption in Name, so TermID holds a value distinct from every real
            ' row.
            oRow.Item("TermID") = System.Guid.NewGuid()
            oRow.Item("Name") = "_Add New ..."
            f_dsCombos.Tables("Terms").Rows.InsertAt(oRow, 0)

            'refresh the combo
            With cboTerms
                .DataSource = Nothing
                .DataSource = f_dsCombos.Tables("Terms")
                .Enabled = True
            End With
            funFillTerms = True

        Catch ex As Exception
            Exit Function
        Finally
            oAdapter.Dispose()
        End Try
    End Function

    Function funFillCurrency() As Boolean
        Dim oAdapter As OleDbDataAdapter
        Dim strSQL As String
        Dim oRow As DataRow
        Try
            ' Follows the same clear, fill, placeholder and rebind pattern as funFillTerms; here
            ' the caption goes in Country and a new Guid goes in CurrencyID.
            strSQL = "SELECT CurrencyID, Country, CurrentMultiplier FROM CurrencyMultiplier;"

            oAdapter = New OleDbDataAdapter(strSQL, cnGlobal)
            If Not f_dsCombos.Tables("Cur") Is Nothing Then
                f_dsCombos.Tables("Cur").Rows.Clear()
            End If

            'fill the dataset for the combo with appropriate recordset
            oAdapter.Fill(f_dsCombos, "Cur")

            oRow = f_dsCombos.Tables("Cur").NewRow
            oRow.Item("CurrencyID") = System.Guid.NewGuid()
            oRow.Item("Country") = "_Add New ..."
            f_dsCombos.Tables("Cur").Rows.InsertAt(oRow, 0)

            'refresh the combo
            With cboCurrency
                .DataSource = Nothing
                .DataSource = f_dsCombos.Tables("Cur")
                .Enabled = True
            End With
            funFillCurrency = True

        Catch ex As Exception
            Exit Function
        Finally
            oAdapter.Dispose()
        End Try
    End Function

    Private Sub frmClient_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim bReturn As Boolean
        ' If employee data changed after the last refresh, the no-clients flag is cleared so the
        ' checks below can run.
        If f_dtLastRefreshed < g_dtEmployee Then fb_NoClients = False
        ' While fb_NoClients is set, focus moves to the ID box and nothing is refreshed, and
        ' f_dtLastRefreshed stays unchanged.
        If fb_NoClients Then
            txtCliID.Focus()
            Exit Sub
        End If
        ' The first activation after loading only clears isLoading; each later activation runs the
        ' staleness checks.
        If isLoading Then
            isLoading = False
        Else
            Try
                ' Each global timestamp is checked separately. Example: if the last refresh was at
                ' 10:00, g_dtTerms is 10:05 and g_dtProject is 09:30, only terms are refilled.
                If f_dtLastRefreshed < g_dtProject Then
                    bReturn = funFillProj()
                End If
                If f_dtLastRefreshed < g_dtEmployee Then
                    bReturn = funFillCliMgr()
                End If
                If f_dtLastRefreshed < g_dtTerms Then
                    bReturn = funFillTerms()
                End If
                If f_dtLastRefreshed < g_dtCurrency Then
                    bReturn = funFillCurrency()
                End If
                ' A client group change refreshes both the group combo and the lstGroups list box.
                If f_dtLastRefreshed < g_dtCG Then
                    fp_populateCliGroupCombo()
                    subFillLstGroup() 'WET-467
                End If
            Catch e1 As Exception
            Finally
                ' The time is recorded in Finally, even after a failed fill. A combo that failed
                ' to refill is therefore not tried again until its global timestamp moves past
                ' this new time.
                f_dtLastRefreshed = VB.DateAndTime.Now
            End Try
        End If
    End Sub

    Private Sub MainExpenseTax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MainExpenseTax.Validating
        ' An empty or all-blank entry becomes 0 when focus leaves, so later code reading the box
        ' finds a number instead of empty text.
        If IsDBNull(MainExpenseTax.Text) Or (MainExpenseTax.Text.Trim = "") Then
            MainExpenseTax.Text = 0
        End If
    End Sub

    Private Sub MainServiceTax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MainServiceTax.Validating
        If IsDBNull(MainServiceTax.Text) Or (MainServiceTax.Text.Trim = "") Then
            MainServiceTax.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all five custom boxes. The box name picks iPos, an index into
    ''' gs_Client_CusLabelsType, and sValue, the stored value put back after bad input.
    ''' </summary>
    Private Sub txtOther1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
    txtOther1.Validating, _
    txtOther2.Validating, _
    txtOther3.Validating, _
    txtOther4.Validating, _
    txtOther5.Validating

        Dim ix As System.Windows.Forms.TextBox = CType(sender, TextBox)
        Dim iPos As Byte
        Dim sValue As String
        If ix.Text.Trim <> "" Then
            Select Case ix.Name.ToUpper
                Case "TXTOTHER1"
                    iPos = 0
                    sValue = strOther1
                Case "TXTOTHER2"
                    iPos = 1
                    sValue = strOther2
                Case "TXTOTHER3"
                    iPos = 2
                    sValue = strOther3
                Case "TXTOTHER4"
                    iPos = 3
                    sValue = strOther4
                Case "TXTOTHER5"
                    iPos = 4
                    sValue = strOther5
            End Select
            ' The type is compared in upper case. Types other than NUMERIC, DATE and CURRENCY, and
            ' blank boxes, are not checked at all.
            Select Case gs_Client_CusLabelsType(iPos).ToUpper
                Case "NUMERIC"
                    ' On bad input the handler shows a message, restores the stored value, selects
                    ' all the text and sets Cancel, which keeps focus in the box.
                    If Not IsNumeric(ix.Text.Trim) Then
                        MessageBox.Show("Please enter a valid Numeric Value in this box." & Convert.ToChar(13) & "You can also change its Type in the Custom Labels.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ix.Text = sValue
                        ix.SelectAll()
                        e.Cancel = True
                    Else
                        ' Valid numbers are reformatted to DecimalPlaces digits. For example,
                        ' "1234.5" with DecimalPlaces 2 becomes "1,234.50" when regional settings
                        ' group thousands with commas.
                        ix.Text = FormatNumber(ix.Text, DecimalPlaces)
                    End If
                Case "DATE"
                    If Not IsDate(ix.Text.Trim) Then
                        MessageBox.Show("Please enter a valid Date in this box." & Convert.ToChar(13) & "You can also change its Type in the Custom labels.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ix.Text = sValue
                        ix.SelectAll()
                        e.Cancel = True
                    End If
                Case "CURRENCY"
                    Try
                        ' NumberStyles.Currency accepts symbols and separators, so under US
                        ' settings "$1,234.5" parses to 1234.5 and is then formatted as currency
                        ' with DecimalPlaces digits. Any parse failure goes to Catch, which
                        ' restores the stored value and cancels.
                        ix.Text = Convert.ToString(Double.Parse((ix.Text.Trim), System.Globalization.NumberStyles.Currency))
                        ix.Text = Format(ix.Text.Trim, "Currency")
                        ix.Text = FormatCurrency(ix.Text, DecimalPlaces)
                    Catch ex As Exception
                        MessageBox.Show("Please enter a valid Currency Value in this box." & Convert.ToChar(13) & "You can also change its Type in the Custom labels.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ix.Text = sValue
                        ix.SelectAll()
                        e.Cancel = True
                    End Try
            End Select
        End If
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' Dispatches on the tool's Key. Keys not listed here do nothing, and both kSearch and kGo
        ' run the ID search.
        Select Case e.Tool.Key
            Case "kHelp" : cmdHelp_Click()
            Case "kPrint" : cmdPrint_Click()
            Case "kClone" : cmdClone_Click()
            Case "kSave" : cmdUpdate_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kGroup" : cmdGrouping_Click()
            Case "kNew" : cmdNew_Click()
            Case "kClose" : cmdClose_Click()

            Case "kSearch" : txtIDSearch_Validating()
            Case "kQuickBooks"
                ' When gvi_NumOfPaidUsers is 1, the two accounting-export tools show a message and
                ' do not export.
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show("Integration with QuickBooks is not available in BillQuick Lite", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    cmdSentoQB_Click()
                End If
            Case "kSBA"
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show("Integration with Microsoft Office Accounting is not available in BillQuick Lite", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    fp_SendToSBA(False, False, "")
                End If
            Case "kAutofit" : chkAutoFitColumns_CheckedChanged()
            Case "kFilters"
                ' kFilters is a state button, so its Checked value after the click tells
                ' fp_SetFilters whether filters are on.
                If CType(TB.Tools("kFilters"), StateButtonTool).Checked Then
                    fp_SetFilters(True)
                Else
                    fp_SetFilters(False)
                End If
            Case "kCancel" : cmdCancel_Click()
            Case "kGo" : txtIDSearch_Validating()
            Case "kContacts"
                ssTabClient.SelectedTab = ssTabClient.Tabs("Other")
                fp_PopupContactWindow()
            ' Both reset tools call the same handler and pass the clicked key along.
            Case "kResetQB", "kResetSBA" : lblQBLink_Click(e.Tool.Key)
            Case "kSetFilter"
                ' The tool stays disabled while frmFilter is built and shown, and
                ' gstrCallerFormName records this form's Name before the filter form is created.
                TB.Tools("kSetFilter").SharedProps.Enabled = False
                gstrCallerFormName = Me.Name
                Dim FrmObj As frmFilter = New frmFilter
                If Not FrmObj Is Nothing Then
                    frmMain.DefInstance.sbFrmMain.Items(0).Text = "  Loading please wait..."
                    ' gb_NonMdi chooses between a standalone window shown in the taskbar and a
                    ' child of the main MDI window; the batch change form below makes the same
                    ' choice.
                    If gb_NonMdi Then
                        FrmObj.ShowInTaskbar = True
                    Else
                        FrmObj.MdiParent = frmMain.DefInstance
                    End If
                    FrmObj.Show()
                    FrmObj.BringToFront()
                    frmMain.DefInstance.sbFrmMain.Items(0).Text = ""
                End If
                TB.Tools("kSetFilter").SharedProps.Enabled = True
            Case "kBatchChange"
                ' Batch change is refused when the grid has no rows. The message uses custom label
                ' 0 plus "s" as the entity name.
                If gridClient.Rows.Count = 0 Then
                    MessageBox.Show("There are no " & gs_Client_CusLabels(0) & "s in the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gb_NonMdi Then
                    frmClientBatchChange.ShowInTaskbar = True
                Else
                    frmClientBatchChange.MdiParent = frmMain.DefInstance
                End If
                frmClientBatchChange.Show()
                ' A minimized batch form is restored and raised, and a visible one is only raised.
                If frmClientBatchChange.WindowState = FormWindowState.Minimized Then
                    frmClientBatchChange.WindowState = FormWindowState.Normal
                    frmClientBatchChange.BringToFront()
                Else
                    If frmClientBatchChange.Visible Then frmClientBatchChange.BringToFront()
                End If
                Me.Refresh()
        End Select
    End Sub

    Private Sub ssTabClient_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles ssTabClient.SelectedTabChanged
        Select Case ssTabClient.SelectedTab.Key
            Case "General"
                If txtCliID.Enabled Then
                    txtCliID.Focus()
                End If
            Case "Account"
                btnRefresh.Focus()
            Case "Other"
                cboSalt.Focus()
                ' The Other and History tabs copy the trimmed client ID into fv_ClientID before
                ' loading their grids, so those loaders see the record currently on screen.
                fv_ClientID = txtCliID.Text.Trim
                subPopulateGrid()
            Case "History"
                If gridClient.Rows.Count > 0 Then
                    fv_ClientID = txtCliID.Text.Trim
                    ' History loads only when the active row is a top-level row with no ParentRow,
                    ' so an active child row does not trigger a load.
                    If Not gridClient.ActiveRow Is Nothing AndAlso gridClient.ActiveRow.ParentRow Is Nothing Then
                        fp_FillHistoryGrid(fv_ClientID, "")
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fills lstGroups with "Name (ID)" strings for client groups ordered by ID. The ALL group and
    ''' rows with isInactive equal to -1 are left out.
    ''' </summary>
    Private Sub subFillLstGroup()
        Dim oAdapt As System.Data.OleDb.OleDbDataReader
        Dim oCommand As System.Data.OleDb.OleDbCommand


        'Set command          'WET-467
        Try
            ' JET joins text with & and treats NULL as empty. Other providers use + with ISNULL,
            ' so a NULL CGName with CGID "G1" gives " (G1)" instead of making the whole value
            ' NULL.
            If gs_DataProvider = "JET" Then 'WET-469

                oCommand = New System.Data.OleDb.OleDbCommand("SELECT CGName & ' (' & CGID & ')' as CG FROM ClientGroup WHERE CGID <> 'ALL' AND isInactive<>-1" & _
                " ORDER BY CGID;", cnGlobal)

            Else
                oCommand = New System.Data.OleDb.OleDbCommand("SELECT ISNULL(CGName,'') + ' (' + CGID + ')' as CG FROM ClientGroup WHERE CGID <> 'ALL' AND isInactive<>-1" & _
                " ORDER BY CGID;", cnGlobal)
            End If


            ' ExecuteReader needs cnGlobal to be open already; this method does not open it.
            oAdapt = oCommand.ExecuteReader

            ' The list is cleared only after the query runs, so a failing query leaves the
            ' previous items in place.
            lstGroups.Items.Clear()

            While oAdapt.Read
                lstGroups.Items.Add(oAdapt.Item("CG"))
            End While
        Catch ex As Exception
        Finally
            ' The reader is closed in Finally even when reading fails.
            If Not oAdapt Is Nothing Then oAdapt.Close()
            oAdapt = Nothing
            oCommand.Dispose()
            oCommand = Nothing
        End Try
    End Sub


    Private Sub cmbDate1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbDate1.InitializeLayout
        Dim Band As UltraGridBand = cmbDate1.DisplayLayout.Bands(0)
        Band.ColHeadersVisible = False
        ' The first column is set to the combo width minus 15, and column headers are hidden.
        Band.Columns(0).Width = cmbDate1.Width - 15
        Band = Nothing

        gp_SetColorScheme(cmbDate1, False, False, True, True, 10, 0)
    End Sub
    Private Sub cmbDate1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate1.TextChanged
        ' On Error Resume Next ensures Opt1FromDate is still checked even if the date helper
        ' fails.
        On Error Resume Next
        gp_selStaticDate(Me.cmbDate1.Text, cmbDate1a.Value, cmbDate1b.Value)
        Opt1FromDate.Checked = True
    End Sub
    Private Sub frmClient_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If Not fb_NoClients Then
                ' Paint fires many times, so fb_ControlPainted limits this to once: on the first
                ' paint while clients exist, the kSearch text box is made active and put into edit
                ' mode.
                If Not fb_ControlPainted Then
                    CType(TB.Toolbars(0).Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).IsActiveTool = True
                    CType(TB.Toolbars(0).Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).IsInEditMode = True
                    fb_ControlPainted = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' When intCount is above 0, btnDD and the Delete, Group, Contacts and Clone tools follow the
    ''' permission flags, while Search and Go are always enabled. Clone takes gi_ClientSec(3), which
    ''' converts implicitly: 0 disables it and any other value enables it. When intCount is 0 or
    ''' less, btnDD and all six tools are disabled whatever the permissions.
    ''' </summary>
    Friend Sub subEnableDisable(ByVal intCount As Long)
        If intCount > 0 Then
            Me.btnDD.Enabled = fbAllowGroupRead
            With TB
                .Tools("kDelete").SharedProps.Enabled = fbAllowDelete
                .Tools("kGroup").SharedProps.Enabled = fbAllowGroupRead
                .Tools("kContacts").SharedProps.Enabled = blnAllowContacts
                .Tools("kSearch").SharedProps.Enabled = True
                .Tools("kGo").SharedProps.Enabled = True
                .Tools("kClone").SharedProps.Enabled = gi_ClientSec(3)
            End With
        Else
            Me.btnDD.Enabled = False
            With TB
                .Tools("kDelete").SharedProps.Enabled = False
                .Tools("kGroup").SharedProps.Enabled = False
                .Tools("kContacts").SharedProps.Enabled = False
                .Tools("kSearch").SharedProps.Enabled = False
                .Tools("kGo").SharedProps.Enabled = False
                .Tools("kClone").SharedProps.Enabled = False
            End With
        End If
    End Sub

End Class
