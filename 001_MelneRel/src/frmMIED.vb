''' <summary>
''' Lists the expense-log entries of the project in gs_TEDProjectID in gridED and lets the user
''' exclude rows, mark them billed, flip their billable flag, or edit selected rows in a second
''' grid, gridChgED. fp_PopulateGrid fills the "ExpLog" table of f_dsExpLog through the adapter
''' f_daExpLog. gridED_InitializeRow turns each ELBilled code into the two added checkbox columns,
''' and gridED_AfterCellUpdate turns checkbox changes back into ELBilled codes. When gs_DetailType
''' is "FRMBILLREV", every such change also moves the totals on frmBillRev's active gridBR row
''' through fp_BillRevModTot. For edits, cmdEdit_Click points the same adapter at the chosen ELIDs
''' and fills "ExpLogChg". cmdOK_Click saves those rows, writes log lines and repopulates, so the
''' adapter's select text depends on which of these ran last.
''' </summary>
Public Class frmMIED
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row text colors used by fp_ApplyColorCoding. fp_SetStyle fills them from the "FRMEXPLOG"
    ''' registry preferences before the grid is built.
    ''' </summary>
    Private BILLABLE As System.Drawing.Color
    Private NONBILLABLE As System.Drawing.Color
    Private BILLED As System.Drawing.Color
    ''' <summary>
    ''' Set to -1 once any checkbox, billable flag or edit-grid amount changes, and to 0 otherwise.
    ''' cmdOK_Click and the close handler read it to decide whether pending data must be pushed.
    ''' </summary>
    Private fi_datachange As Int32
    ''' <summary>
    ''' Holds two tables: "ExpLog" bound to gridED, and "ExpLogChg" bound to gridChgED while an edit
    ''' is open.
    ''' </summary>
    Private f_dsExpLog As New System.Data.DataSet
    ''' <summary>
    ''' A single adapter is shared by both tables. fp_PopulateGrid replaces it with a new one, while
    ''' cmdEdit_Click only swaps its select text. Any command builder made from it derives its
    ''' statements from whichever select is current.
    ''' </summary>
    Private f_daExpLog As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' True only while InitializeForm runs. fp_PopulateGrid adds the Exclude and MarkPaid columns
    ''' only in that window, because a later repopulate would otherwise try to add the same column
    ''' names again and fail.
    ''' </summary>
    Private fb_formIsLoading As Boolean

    ''' <summary>
    ''' Reads the row colors first, then builds the controls, then loads data. InitializeForm must
    ''' come after InitializeComponent because it uses the toolbars and gridED.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' InitializeForm and its error path both put the default cursor back.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'This call is required by the Windows Form Designer.

        fp_SetStyle()

        InitializeComponent()
        InitializeForm()
    End Sub


#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmMIED
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Lazily creates one shared form and recreates it if the old one was disposed. The close
    ''' handler sets it to Nothing, so the next access builds a fresh instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmMIED
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMIED
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmMIED)
            m_vb6FormDefInstance = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Enables or disables the Edit tool on both toolbars, TB's "kEdit" and tbrMIED's "Edit", based
    ''' on whether gi_ExpLogSec(1) is zero.
    ''' </summary>
    Private Sub fp_SetSecurity()

        If gi_ExpLogSec(1) = 0 Then
            Me.TB.Tools("kEdit").SharedProps.Enabled = False
            Me.tbrMIED.Tools("Edit").SharedProps.Enabled = False
        Else
            Me.TB.Tools("kEdit").SharedProps.Enabled = True
            Me.tbrMIED.Tools("Edit").SharedProps.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs the full startup sequence: security, window placement, caption, connection, data fill
    ''' and grid binding. Any error goes to gp_ErrHandler under the name "frmMIED_form_Load".
    ''' </summary>
    Private Sub InitializeForm()

        On Error GoTo Error_Renamed

        ' Runs before any data is loaded, so the Edit tools already match the user's rights when
        ' the grid appears.
        fp_SetSecurity()

        ' Starts the load with no pending changes.
        fi_datachange = 0

        'the loading process blocks the formActivate() events so setting this to True 
        'allows us to work around the blocking of these events
        fb_formIsLoading = True

        ' Keeps the wait cursor showing through the fill.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        'skip the center form and load from preferences
        If Not gf_GetRegSetting("BQ90", Me.Name, "State", "0") = "2" Then
            Me.Top = CInt(gf_GetRegSetting("BQ90", Me.Name, "Top", "0"))
            Me.Height = CInt(gf_GetRegSetting("BQ90", Me.Name, "Height", "324"))
            Me.Width = CInt(gf_GetRegSetting("BQ90", Me.Name, "Width", "576"))
            Me.Left = CInt(gf_GetRegSetting("BQ90", Me.Name, "Left", "0"))
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        ' The caption uses the first custom label for expense logs followed by " Details".
        Me.Text = gs_ExpenseLog_CusLabels(0) & " Details"

        'open global cnection
        Call gp_cnGlobal(True)

        ' Lets the form paint before the possibly slow query runs.
        System.Windows.Forms.Application.DoEvents()

        ' Has to run while fb_formIsLoading is still True, so the Exclude and MarkPaid columns
        ' exist before binding. Binding on the next line raises gridED_InitializeLayout, which
        ' expects those columns, and gridED_InitializeRow for each row.
        fp_PopulateGrid()
        gridED.DataSource = f_dsExpLog.Tables("ExpLog")
        System.Windows.Forms.Application.DoEvents()
        gridED.Refresh()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' From here on, fp_PopulateGrid refills rows without adding columns.
        fb_formIsLoading = False
        System.Windows.Forms.Application.DoEvents()
        Exit Sub

Error_Renamed:
        Call gp_ErrHandler(Err.Number, Err.Description, "frmMIED_form_Load")
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Ticks Exclude on every gridED row that isn't already excluded. Each row is made active first
    ''' because gridED_AfterCellUpdate reads ActiveRow, not the updated cell's row. For example, a
    ''' row holding ELBilled "P" gets MarkPaid cleared and ELBilled set to "N" silently, then
    ''' Exclude set to -1 (True in the Boolean column), which runs the Exclude branch once.
    ''' </summary>
    Private Sub cmdXAll_Click()
        Try
            Dim i As Integer
            ' The tool stays disabled during the loop, and the Finally block enables it again
            ' whether or not the loop fails.
            Me.TB.Tools("kXAll").SharedProps.Enabled = False

            For i = 0 To gridED.Rows.Count - 1
                Me.gridED.ActiveRow = Me.gridED.Rows(i)
                If Me.gridED.ActiveRow.Cells("Exclude").Value = False Then
                    Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)
                    ' AfterCellUpdate is off while MarkPaid and ELBilled are written. Setting
                    ' Exclude last then runs the exclude branch of gridED_AfterCellUpdate once.
                    Me.gridED.ActiveRow.Cells("MarkPaid").Value = 0
                    Me.gridED.ActiveRow.Cells("ELBilled").Value = "N"
                    Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
                    Me.gridED.ActiveRow.Cells("Exclude").Value = -1
                End If
            Next
        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        Finally
            Me.TB.Tools("kXAll").SharedProps.Enabled = True
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Wraps fp_Print with an error handler so a report failure is reported instead of escaping the
    ''' toolbar click.
    ''' </summary>
    Private Sub cmdPrint_Click()
        On Error GoTo Error_Renamed
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Call fp_Print()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
Error_Renamed:
        Call gp_ErrHandler(Err.Number, Err.Description, "frmMIED_cmdPrint_Click")
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Previews "Project Expense.rpt" from gs_ReportDir, filtered to the ProjectID of gridED's
    ''' active row and to entries with ELBilled 'L'. Outside the "FRMMANINV" mode, the filter is
    ''' also limited to the date range typed on frmBillRev. An empty grid prints nothing. Errors
    ''' show a warning message with the error number and description rather than going through
    ''' gp_ErrHandler.
    ''' </summary>
    Private Sub fp_Print()

        On Error GoTo Error_Renamed

        Dim s_RptName As String
        Dim s_BQDateFrom, s_BQDateTo As String
        Dim s_CRFormulaS As String
        Dim vRptPath As String

        Dim varParamF() As String
        Dim varParamV() As String

        If gridED.Rows.Count = 0 Then Exit Sub

        s_RptName = "TimeExpense\Project Expense.rpt"

        If Len(s_RptName) = 0 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        vRptPath = gs_ReportDir & s_RptName

        ' The dates are read from frmBillRev's dateFrom and dateTo text and reformatted as
        ' yyyy,MM,dd. The filter then reads "ELDate in Date(yyyy,MM,dd) to Date(yyyy,MM,dd)". Both
        ' texts must parse with CDate.
        If gs_DetailType <> "FRMMANINV" Then

            'Set date range text box for billed entries
            s_BQDateFrom = frmBillRev.DefInstance.dateFrom.Text
            s_BQDateFrom = Format(CDate(s_BQDateFrom), "yyyy,MM,dd")
            s_BQDateTo = frmBillRev.DefInstance.dateTo.Text
            s_BQDateTo = Format(CDate(s_BQDateTo), "yyyy,MM,dd")

            'Set the selection criteria for the report
            s_CRFormulaS = "UpperCase({Project.ProjectID}) = '" & UCase(Trim(gridED.ActiveRow.Cells("ProjectID").Text)) & "'"
            s_CRFormulaS = s_CRFormulaS & " and {ExpenseLog.ELBilled} = 'L' "
            s_CRFormulaS = s_CRFormulaS & "and ({ExpenseLog.ELDate}in " & "Date(" & s_BQDateFrom & ")" & " to " & "Date(" & s_BQDateTo & ")" & ")"
        Else
            s_CRFormulaS = "UpperCase({Project.ProjectID}) = '" & UCase(Trim(gridED.ActiveRow.Cells("ProjectID").Text)) & "'"

            s_CRFormulaS = s_CRFormulaS & " and {ExpenseLog.ELBilled} = 'L' "
        End If

        ' gp_PrintReport is given single-element parameter arrays and no parameters count.
        ReDim varParamF(0)
        ReDim varParamV(0)

        System.Windows.Forms.Cursor.Current = Cursors.Default

        'pass the report 
        Call gp_PrintReport("PV", vRptPath, s_CRFormulaS, 0, varParamF, varParamV, "", False)

        System.Windows.Forms.Cursor.Current = Cursors.Default

        Exit Sub

' Builds the warning text from the error number and description. Resume L1 clears the error state
' before the message box is shown.
Error_Renamed:
        Dim s As String

        s = "An unknown Error occured while opening the data file in " & _
        "frmMIED_fp_Print_errhandler Procedure." & vbLf & _
    " Please contact software vendor.  Error Num: " & Err.Number & ""

        s = s & " " & vbLf & Err.Description

        Resume L1
L1:
2022:
        MessageBox.Show(s, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Ends any cell edit first, so the value being typed is committed and its AfterCellUpdate
    ''' logic runs before the close handler saves data.
    ''' </summary>
    Private Sub cmdClose_Click()

        gridED.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
        Me.Close()
    End Sub

    ''' <summary>
    ''' While Shift is held during a key press, column swapping in gridED is turned off.
    ''' </summary>
    Private Sub gridED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridED.KeyDown

        Dim lb_ShiftDown As Object

        lb_ShiftDown = (e.Shift And 1S) > 0

        If lb_ShiftDown Then
            gridED.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        End If

    End Sub
    ''' <summary>
    ''' Adds (bAddData True) or removes (False) one expense entry's share of the totals on
    ''' frmBillRev's active gridBR row. The entry comes from gridED's active row, or from dtRow when
    ''' one is given. Cost is units × ELCost × (1 + ELMarkup/100). The rest of ELChgAmt counts as
    ''' tax, and the project's MainExpenseTax percent is charged on cost plus that tax. Example: 2
    ''' units at 10 with 50 markup gives cost 30; ELChgAmt 33 leaves 3; a 5 percent main tax gives
    ''' 1.8.
    ''' </summary>
    Private Sub fp_BillRevModTot(ByVal bAddData As Boolean, Optional ByVal dtRow As System.Data.DataRow = Nothing)
        'Remove the Expense to the Primary Project if it is linked (Marked Billable) to the prj being billed

        Dim s_ContractType As String
        Dim d_AmtNextDue, d_Exp, d_ExpAmt, d_TaxAmt As Double
        Dim d_MainExpenseTaxAmount, d_ExpMarkup, d_ExpMarkupTax As Double
        Dim d_MainTax, d_OrigUnitCost, d_OrigUnitMarkup, d_OrigChgAmt As Double
        Dim s_SQL, s_MainExpenseTax As String
        Dim i_UnitsPrec As Double
        Dim o_Temp As Object


        ' cmdOK_Click passes both the stored and the edited DataRow. Checkbox handlers pass none
        ' and rely on gridED.ActiveRow.
        If dtRow Is Nothing Then
            ' Null units leave i_UnitsPrec at 0, which makes the cost 0 and counts the whole
            ' charge amount as the tax part.
            If Not (IsDBNull(gridED.ActiveRow.Cells("ELUnits").Value)) Then
                i_UnitsPrec = gridED.ActiveRow.Cells("ELUnits").Value
            End If
            d_OrigChgAmt = gridED.ActiveRow.Cells("ELchgAmt").Value
            d_OrigUnitCost = i_UnitsPrec * gridED.ActiveRow.Cells("ElCost").Value * (1 + gridED.ActiveRow.Cells("ElMarkup").Value / 100)
        Else
            If Not (IsDBNull(dtRow("ELUnits"))) Then
                i_UnitsPrec = dtRow("ELUnits")
            End If
            d_OrigChgAmt = dtRow("ELchgAmt")
            d_OrigUnitCost = i_UnitsPrec * dtRow("ElCost") * (1 + dtRow("ElMarkup") / 100)
        End If


        ' Differences under one cent are treated as zero, so rounding noise between the stored
        ' charge and the recomputed cost doesn't land in ExpTaxAmt.
        d_OrigUnitMarkup = d_OrigChgAmt - d_OrigUnitCost
        If Math.Abs(d_OrigUnitMarkup) < 0.01 Then
            d_OrigUnitMarkup = 0
        End If

        ' Appending "" turns a null contract type into an empty string. An empty contract type
        ' skips all the arithmetic below.
        s_ContractType = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ContractType").Text & ""
        'read values from fields
        d_MainExpenseTaxAmount = 0
        ' These cells are read through their display text with CDouble, so each must hold numeric
        ' text. A blank cell makes CDbl throw.
        d_AmtNextDue = CDbl(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtNextDue").Text)
        d_Exp = CDbl(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Exp").Text)
        d_ExpAmt = CDbl(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExpAmt").Text)
        d_TaxAmt = CDbl(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExpTaxAmt").Text)
        d_ExpMarkupTax = CDbl(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("MainExpenseTaxAmt").Text)

        'get the Tax information for Project
        If dtRow Is Nothing Then
            ' Single quotes in the project ID are doubled for the SQL literal. The closing quote
            ' is appended on the next line.
            s_SQL = "SELECT MainExpenseTax FROM Project Where ProjectID='" & Replace(gridED.ActiveRow.Cells("ProjectID").Value & "", "'", "''") & ""
            s_SQL = s_SQL & "'"
        Else
            s_SQL = "SELECT MainExpenseTax FROM Project Where ProjectID='" & Replace(dtRow("ProjectID") & "", "'", "''") & ""
            s_SQL = s_SQL & "'"
        End If

        ' An empty scalar result, for example from a missing project or a null column, counts as a
        ' 0 percent tax. Otherwise the same query runs again and its result is used as a Double.
        s_MainExpenseTax = gf_ExecuteQueryScalar(s_SQL)

        If Not s_MainExpenseTax = "" Then
            d_MainTax = gf_ExecuteQueryScalar(s_SQL)
        Else
            d_MainTax = 0
        End If

        'set the main taxAmount.
        If d_MainTax <> 0 Then
            ' With the numbers above, (30 + 3) × 5 / 100 gives 1.8.
            d_MainExpenseTaxAmount = ((d_OrigUnitCost + d_OrigUnitMarkup) * d_MainTax) / 100
        End If

        'get BillSched Value.
        o_Temp = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("BillSched").Text

        'Only do the math if contract type <> ""
        If Not s_ContractType = "" Then
            ' The flag is raised for the duration of the gridBR writes and cleared once they are
            ' done. Per the inline note, these writes raise frmBillRev's row-update event.
            frmBillRev.DefInstance.IsOutsideUpdate = True 'code will cause gridBR_afterRowUpdate event to fire
            'set the new amount
            If Not bAddData Then
                ' Removal subtracts the full charge from Exp, the cost from ExpAmt and the tax
                ' part from ExpTaxAmt. With the example that is 33, 30 and 3.
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Exp").Value = CStr(d_Exp - d_OrigChgAmt)
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExpAmt").Value = CStr(d_ExpAmt - d_OrigUnitCost)
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExpTaxAmt").Value = CStr(d_TaxAmt - d_OrigUnitMarkup)
                'Change only if main Tax Amount contains anything.

                If o_Temp <> "True" Then
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("MainExpenseTaxAmt").Value = CStr(d_ExpMarkupTax - d_MainExpenseTaxAmount)
                End If
            Else
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Exp").Value = CStr(d_Exp + d_OrigChgAmt)
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExpAmt").Value = CStr(d_ExpAmt + d_OrigUnitCost)
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExpTaxAmt").Value = CStr(d_TaxAmt + d_OrigUnitMarkup)
                If o_Temp <> "True" Then
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("MainExpenseTaxAmt").Value = CStr(d_ExpMarkupTax + d_MainExpenseTaxAmount)
                End If
            End If

            s_ContractType = UCase(Trim(s_ContractType))

            If Not bAddData Then
                ' AmtNextDue moves by the charge plus the main tax. In the example, removal lowers
                ' it by 33 + 1.8 = 34.8, and adding raises it by the same amount.
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtNextDue").Value = CStr(d_AmtNextDue - d_OrigChgAmt - d_MainExpenseTaxAmount)
            Else
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtNextDue").Value = CStr(d_AmtNextDue + d_OrigChgAmt + d_MainExpenseTaxAmount)

            End If

            'update the  fAmtNextDue value
            frmBillRev.DefInstance.fs_AmtNextDue(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Row").Value) = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtNextDue").Value
            ' The label shows ExpAmt ± (cost + tax part). That is ExpAmt ± ELChgAmt unless the tax
            ' part was rounded to zero above. Example: 30 + (30 + 3) = 63.
            If Not bAddData Then
                lblCurrentNetChgAmt.Text = d_ExpAmt - (d_OrigUnitCost + d_OrigUnitMarkup)
            Else
                lblCurrentNetChgAmt.Text = d_ExpAmt + (d_OrigUnitCost + d_OrigUnitMarkup)
            End If

            frmBillRev.DefInstance.IsOutsideUpdate = False
        End If
        'give the focus back to the grid to avoid the 
        'beeps when deleting while focus is on this form.
        frmBillRev.DefInstance.gridBR.Focus()
        ' Focus goes to gridBR first and then back to this form.
        Me.Focus()
    End Sub

    Private Sub frmMIED_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ForeColorChanged


    End Sub


    ''' <summary>
    ''' Saves the grid layout, window placement and toolbar state to the registry. It then commits
    ''' pending grid data, stops usage tracking and clears DefInstance so the next use builds a new
    ''' form. The error path also clears DefInstance.
    ''' </summary>
    Private Sub frmMIED_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '**************************************************************************************
        ' had to add the following lines to insure that following error did not occur
        ' Error Number:System.Runtime.InteropServices.COMException (&H80131501): 0x80010002 (RPC_E_SERVERFAULT).        at System.RuntimeType.ForwardCallToInvokeMember(String memberName, BindingFlags flags, Object target, Int32[] aWrapperTypes, MessageData& msgData)        at 
        '**************************************************************************************

        On Error GoTo Error_Renamed
        System.Windows.Forms.Application.DoEvents()
        ' A minimized window is restored first, so the Normal branch below saves real bounds and
        ' State "0" instead of the minimized position.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

        ' The last column index, count minus 1, tells the helpers how many columns to store.
        Call gp_RegistrySetColWidths(Me, gridED, gridED.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetRowHeight(Me, gridED)
        Call gp_RegistrySetColPos(Me, gridED, gridED.DisplayLayout.Bands(0).Columns.Count - 1)

        'save the form size to the registry if not maximized or min
        If Me.WindowState = FormWindowState.Normal Then
            Call gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            Call gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            Call gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            Call gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            Call gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            Call gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        'save the users toolbar preferences
        Call gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", CInt(Me.TB.Toolbars(0).DockedPosition))
        ' Checked states are stored as CInt(Boolean), that is -1 or 0. frmMIED_Load reads them
        ' back with CBool, where "-1" gives True and the "0" default gives False.
        Call gf_SaveRegSetting("BQ90", Me.Name, "AFC", CInt(CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked))
        Call gf_SaveRegSetting("BQ90", Me.Name, "AFC2", CInt(CType(TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked))
        Call gf_SaveRegSetting("BQ90", Me.Name, "BFC", CInt(CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked))
        Call gf_SaveRegSetting("BQ90", Me.Name, "BFC2", CInt(CType(TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked))


        'update the datasource and the database
        If fi_datachange = -1 Then
            gridED.Update()
        End If

        ' In both detail modes, UpdateData pushes any half-finished grid edit into the table.
        ' AcceptChanges then marks every row Unchanged, so nothing left in the table is written by
        ' the adapter after this point. Other modes do neither.
        Select Case gs_DetailType
            Case "FRMBILLREV"
                ' In "FRMBILLREV" mode this only resets the change flag.
                If fi_datachange = -1 Then
                    fi_datachange = 0

                End If
                gridED.UpdateData()
                f_dsExpLog.Tables("ExpLog").AcceptChanges()

            Case "FRMMANINV"
                gridED.UpdateData()
                f_dsExpLog.Tables("ExpLog").AcceptChanges()
        End Select

        ' Pairs with StartUsageTrack in frmMIED_Load. It is skipped when no instrumentation object
        ' exists.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        DefInstance = Nothing

        Exit Sub
Error_Renamed:
        Call gp_ErrHandler(Err.Number, Err.Description, "frmMIED_Form_Unload")
        DefInstance = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets captions, column order and read-only state for gridED. Data columns get NoEdit,
    ''' MarkPaid gets AllowEdit, and Exclude and ELBillable keep the band's default activation, so
    ''' the checkboxes are the editable cells. ID captions come from the custom label arrays. Units
    ''' and charge amount are summarised, and headers allow sorting on several columns at once.
    ''' </summary>
    Private Sub gridED_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridED.InitializeLayout
        Dim s As String
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        'Create an UltraGridBand object and initialize it to the 
        'first band in the Bands collection.

        band = e.Layout.Bands(0)

        'change appearance for bool as a checkbox
        band.Columns("Exclude").Header.Caption = "Exclude"
        ' Exclude and MarkPaid are the Boolean columns fp_PopulateGrid adds to the table. They sit
        ' in the first two visible positions.
        band.Columns("Exclude").Header.VisiblePosition = 0
        band.Columns("Exclude").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("Exclude").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center

        band.Columns("MarkPaid").Header.Caption = "Mark Billed"
        band.Columns("MarkPaid").Header.VisiblePosition = 1
        band.Columns("MarkPaid").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("MarkPaid").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("MarkPaid").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

        band.Columns("ELBillable").Header.Caption = "Billable"
        band.Columns("ELBillable").Header.VisiblePosition = 2
        band.Columns("ELBillable").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("ELBillable").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        ' ELBillable is shown as a checkbox. Edits to it are handled by the ELBillable case in
        ' gridED_AfterCellUpdate.
        band.Columns("ELBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

        band.Columns("ELDate").Header.Caption = "Date"
        band.Columns("ELDate").Header.VisiblePosition = 3
        band.Columns("ELDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        band.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
        band.Columns("ProjectID").Header.VisiblePosition = 4
        band.Columns("ProjectID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        band.Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & " ID"
        band.Columns("EmployeeID").Header.VisiblePosition = 5
        band.Columns("EmployeeID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        band.Columns("ExpID").Header.Caption = gs_ExpenseCode_CusLabels(0) & " ID"
        band.Columns("ExpID").Header.VisiblePosition = 6
        band.Columns("ExpID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        band.Columns("ELDescription").Header.Caption = "Description"
        band.Columns("ELDescription").Header.VisiblePosition = 7
        band.Columns("ELDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        band.Columns("ELUnits").Header.Caption = "Units"
        band.Columns("ELUnits").Header.VisiblePosition = 8
        band.Columns("ELUnits").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        band.Columns("ELCost").Header.Caption = "Cost"
        band.Columns("ELCost").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        band.Columns("ELCost").Format = Format(0, "Currency")

        band.Columns("ELMarkup").Header.Caption = "MU"
        band.Columns("ELMarkup").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        band.Columns("ELTaxFlag").Header.Caption = "Tax"
        band.Columns("ELTaxFlag").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        band.Columns("ELTaxFlag").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("ELTaxFlag").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("ELTaxFlag").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

        band.Columns("ELChgAmt").Header.Caption = "Amount"
        band.Columns("ELChgAmt").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        band.Columns("ELChgAmt").Format = Format(0, "Currency")

        ' These columns remain in the table, and code reads or writes them (ELID, ELBilled,
        ' taxes); they are only hidden from view.
        band.Columns("ELID").Hidden = True
        band.Columns("ELPosted").Hidden = True
        band.Columns("ELBilled").Hidden = True
        band.Columns("ELTax1").Hidden = True
        band.Columns("ELTax2").Hidden = True
        band.Columns("ELTax3").Hidden = True

        'change appearance for bool as a checkbox
        band.Columns("isSub").Header.Caption = "Sub"
        band.Columns("isSub").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        band.Columns("isSub").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("isSub").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("isSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

        band.Columns("ELMemoFlag").Hidden = True
        band.Columns("ELMemo").Hidden = True

        'determine the fields to summarize
        s = "ELUnits,ELChgAmt"

        ' Passes the comma-separated list of columns to summarise, plus ELChgAmt.
        Call gp_SetGridSummary(s, gridED, False, "ELChgAmt")
        band.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        'Release the reference.
        band = Nothing

        ' apply color scheme
        Call gp_SetColorScheme(sender, False, False, True, True)

    End Sub

    ''' <summary>
    ''' Sets each row's checkboxes from its ELBilled code and then colors the row. "N" ticks
    ''' Exclude, "L" clears both boxes, and "P" ticks MarkPaid. Any other code leaves the column
    ''' defaults, which are False. AfterRowUpdate is suspended while these cells are written, so the
    ''' writes don't trigger a database save.
    ''' </summary>
    Private Sub gridED_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridED.InitializeRow

        'disable after CellUpdate Event
        On Error GoTo Error_Renamed
        Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, False)

        ' Trim and ToUpper let padded or lower-case codes such as " l" still match.
        Dim s_ELBilled As String = e.Row.Cells("ELBilled").Text.Trim

        Select Case s_ELBilled.ToUpper
            Case "N"
                e.Row.Cells("Exclude").Value = True
            Case "L"
                e.Row.Cells("Exclude").Value = False
                e.Row.Cells("MarkPaid").Value = False
            Case "P"
                e.Row.Cells("MarkPaid").Value = True
        End Select

        ' Colors are applied after the checkboxes so the row reflects its current ELBilled value.
        Call fp_ApplyColorCoding(e.Row)

        'enable after CellUpdate Event
        Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, True)

        Exit Sub
Error_Renamed:
        'enable after CellUpdate Event
        Call gp_ErrHandler(Err.Number, Err.Description, "frmMIED_gridED_InitializeRow")
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Translates checkbox edits into ELBilled codes and, in "FRMBILLREV" mode, into frmBillRev
    ''' total changes. It always works on ActiveRow, so callers that set cells in code must activate
    ''' the row first. Every handled case sets fi_datachange to -1. AfterRowUpdate is suspended for
    ''' the whole block and re-enabled in Finally.
    ''' </summary>
    Private Sub gridED_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridED.AfterCellUpdate

        If gridED.ActiveRow Is Nothing Then
            Exit Sub
        End If

        Try

            'disable after CellUpdate Event
            Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, False)

            Select Case e.Cell.Column.Key
                Case "Exclude"
                    ' Ticking Exclude writes "N". A billable row that isn't marked billed then
                    ' leaves the totals; for example a 33 charge lowers Exp by 33. Unticking
                    ' writes "L" and adds a billable row back.
                    If e.Cell.Text = "True" Then
                        gridED.ActiveRow.Cells("ELBilled").Value = "N"
                        If gs_DetailType = "FRMBILLREV" AndAlso gridED.ActiveRow.Cells("ELBillable").Value = True And gridED.ActiveRow.Cells("Exclude").Value = True And gridED.ActiveRow.Cells("MarkPaid").Value = False Then

                            fp_BillRevModTot(False)
                        End If
                        fi_datachange = -1
                    Else
                        gridED.ActiveRow.Cells("ELBilled").Value = "L"
                        If gs_DetailType = "FRMBILLREV" AndAlso gridED.ActiveRow.Cells("ELBillable").Value = True Then

                            fp_BillRevModTot(True)
                        End If
                        fi_datachange = -1
                    End If

                Case "MarkPaid"
                    ' Ticking MarkPaid writes "P" and removes a billable, non-excluded row from
                    ' the totals. Unticking first adds a billable row back and then writes "L".
                    If e.Cell.Text = "True" Then
                        gridED.ActiveRow.Cells("ELBilled").Value = "P"
                        If gs_DetailType = "FRMBILLREV" AndAlso gridED.ActiveRow.Cells("ELBillable").Value = True And gridED.ActiveRow.Cells("MarkPaid").Value = True And gridED.ActiveRow.Cells("Exclude").Value = False Then
                            fp_BillRevModTot(False)
                        End If
                        fi_datachange = -1
                    Else
                        If gs_DetailType = "FRMBILLREV" AndAlso gridED.ActiveRow.Cells("ELBillable").Value = True Then
                            fp_BillRevModTot(True)
                        End If
                        gridED.ActiveRow.Cells("ELBilled").Value = "L"
                        fi_datachange = -1
                    End If

                Case "ELBillable"
                    ' Normalises the flag to 0 or -1: 1 and -1 both become -1, and 0 stays 0. If
                    ' the row isn't marked billed, -1 adds its amounts through CBool(-1) = True,
                    ' and 0 removes them.
                    gridED.ActiveRow.Cells("ELBillable").Value = System.Math.Abs(gridED.ActiveRow.Cells("ELBillable").Value) * -1
                    If gs_DetailType = "FRMBILLREV" AndAlso gridED.ActiveRow.Cells("MarkPaid").Value = False Then
                        fp_BillRevModTot(CBool(gridED.ActiveRow.Cells("ELBillable").Value))
                    End If
                    fi_datachange = -1
            End Select

        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        Finally
            Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, True)
        End Try

    End Sub
    ''' <summary>
    ''' Writes every pending ExpLog change to the database after a grid row is committed. The
    ''' command builder supplies insert, update and delete statements from the adapter's current
    ''' select. Failures are reported through gp_ExceptionHandler.
    ''' </summary>
    Private Sub gridED_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridED.AfterRowUpdate
        Dim cbExpLog As System.Data.OleDb.OleDbCommandBuilder
        cbExpLog = New System.Data.OleDb.OleDbCommandBuilder(f_daExpLog)

        Try
            ' HasChanges looks at the whole dataset, including "ExpLogChg", but only the "ExpLog"
            ' table is written here.
            If f_dsExpLog.HasChanges() Then
                f_daExpLog.Update(f_dsExpLog, "ExpLog")
            End If
        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        Finally
            ' The builder exists only for this Update call and is disposed even when the Update
            ' fails.
            cbExpLog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the edit panel for the selected gridED rows, or for the active row when nothing is
    ''' selected, and warns when neither exists. The chosen ELIDs become a quoted, comma-separated
    ''' list. For example, two rows with IDs 12 and 34 give '12','34', with embedded quotes doubled.
    ''' Those rows are loaded into "ExpLogChg" for gridChgED. Only OK, Cancel and, where permitted,
    ''' EditMemo stay enabled until cmdOK_Click or cmdCancel_Click.
    ''' </summary>
    Private Sub cmdEdit_Click()

        Try
            Dim i As Integer
            Dim s_SQL, s_ELIDs As String

            If gridED.Selected.Rows.Count = 0 Then
                If Not gridED.ActiveRow Is Nothing Then
                    gridED.ActiveRow.Selected = True
                Else
                    MessageBox.Show("Nothing Selected", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            ' The fit tools swap to the second pair, which act on gridChgED. cmdOK_Click and
            ' cmdCancel_Click swap them back.
            CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = False
            CType(Me.TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = True
            CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = False
            CType(Me.TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = True

            For i = 0 To gridED.Selected.Rows.Count - 1
                If i = 0 Then
                    s_ELIDs = "'" & gridED.Selected.Rows(i).Cells("ELID").Text.Trim.Replace("'", "''") & "'"
                Else
                    s_ELIDs = s_ELIDs & ",'" & gridED.Selected.Rows(i).Cells("ELID").Text.Trim.Replace("'", "''") & "'"
                End If
            Next i

            s_SQL = "SELECT ELID, ELDate, ProjectID, EmployeeID, ExpID, ELDescription, ELUnits, "
            s_SQL = s_SQL & " ELCost, ELMarkup, ELTaxFlag, ELChgAmt, ELPosted, ELBillable, "
            s_SQL = s_SQL & " ELBilled, ELTax1, ELTax2,ELMemo,ELMemoFlag, ELTax3, isSub  "
            s_SQL = s_SQL & " FROM ExpenseLog WHERE ELID IN (" & s_ELIDs & ");"

            ' This rewrites the select of the shared adapter. Builders made after this point, in
            ' AfterRowUpdate and cmdOK_Click, derive their statements from this ELID query until
            ' fp_PopulateGrid creates a new adapter.
            f_daExpLog.SelectCommand.CommandText = s_SQL

            ' The table is cleared before each fill, so opening Edit again doesn't stack rows from
            ' an earlier selection.
            If f_dsExpLog.Tables("ExpLogChg") Is Nothing = False Then
                f_dsExpLog.Tables("ExpLogChg").Clear()
            End If

            f_daExpLog.Fill(f_dsExpLog, "ExpLogChg")
            gridChgED.DataSource = f_dsExpLog.Tables("ExpLogChg")

            'show the change panel
            lblELEdit.Visible = True

            gridChgED.Visible = True
            gridChgED.BringToFront()

            'enable ok button
            Me.TB.Tools("kOK").SharedProps.Enabled = True

            'enable edit memo if you have security to change amounts or if security is not on
            If gb_SecurityOn Then
                If gi_ExpLogSec(16) = 0 Then
                    Me.TB.Tools("kEditMemo").SharedProps.Enabled = False
                Else
                    Me.TB.Tools("kEditMemo").SharedProps.Enabled = True
                End If
            Else
                Me.TB.Tools("kEditMemo").SharedProps.Enabled = True
            End If
            Me.TB.Tools("kCancel").SharedProps.Enabled = True

            'disable all other buttons and menu items
            Me.TB.Tools("kClose").SharedProps.Enabled = False
            ' Every other command is disabled while the edit panel is open, so the main grid can't
            ' be changed or closed while an edit is unsaved.
            Me.TB.Tools("kEdit").SharedProps.Enabled = False
            Me.TB.Tools("kXAll").SharedProps.Enabled = False
            Me.TB.Tools("kMarkBilled").SharedProps.Enabled = False
            Me.TB.Tools("kPrint").SharedProps.Enabled = False

        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the edit panel. For each changed "ExpLogChg" row in "FRMBILLREV" mode, the stored
    ''' version's totals are removed and the edited version's totals are added. A log line is
    ''' written for each changed row, the changes are written through a builder made from the ELID
    ''' select, and then gridED is reloaded. The Finally block restores the normal toolbar whether
    ''' or not saving succeeds.
    ''' </summary>
    Private Sub cmdOK_Click()
        Dim cbExpLog As System.Data.OleDb.OleDbCommandBuilder
        cbExpLog = New System.Data.OleDb.OleDbCommandBuilder(f_daExpLog)
        Dim dtChg As System.Data.DataTable
        Dim dr As System.Data.DataRow
        Dim s_ELID As String
        Dim i As Int32

        Try

            CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = True
            CType(Me.TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = False
            CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = True
            CType(Me.TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = False

            ' Runs when the dataset has any change or the edit-grid handler flagged one.
            ' GetChanges returns Nothing when "ExpLogChg" itself has no changed rows, and then
            ' only the Update and reload run.
            If f_dsExpLog.HasChanges() Or fi_datachange = -1 Then

                dtChg = f_dsExpLog.Tables("ExpLogChg").GetChanges()
                If Not dtChg Is Nothing Then
                    'Write to event log
                    For i = 0 To dtChg.Rows.Count - 1
                        If gs_DetailType = "FRMBILLREV" Then
                            'Before writing to event log, We should reset

                            'Determine the Bill Review record number whose ExpTotAmt is to be restored to the DB
                            'we know which record we want to modify by the ELID, get the record in the Grid from the database
                            'that matches the modified record
                            s_ELID = dtChg.Rows(i)("ELID").ToString
                            ' The stored row is found by ELID in "ExpLog", and that row must
                            ' exist, since indexing an empty result throws. Example: old charge 33
                            ' and new charge 44 give -33 then +44, a net +11 to Exp and
                            ' AmtNextDue, plus the change in main tax.
                            dr = f_dsExpLog.Tables("ExpLog").Select("ELID='" & s_ELID & "'")(0)
                            fp_BillRevModTot(False, dr)
                            'modify the totals using the data from the change grid
                            fp_BillRevModTot(True, dtChg.Rows(i))
                        End If

                        ' The log line carries the user ID, "Expense Log" and "Modify" as
                        ' separated fields. These are followed by date, employee, project, expense
                        ' code and units joined with colons.
                        Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense Log " & "~" & Chr(246) & "~Modify~" & Chr(246) & "~" & dtChg.Rows(i)("ELDate").ToString & ":" & dtChg.Rows(i)("EmployeeID").ToString & ":" & dtChg.Rows(i)("ProjectID").ToString & ":" & dtChg.Rows(i)("ExpID").ToString & ":" & dtChg.Rows(i)("ELUnits").ToString)

                    Next
                End If
                ' The database write comes after the totals and log lines in this loop.
                f_daExpLog.Update(f_dsExpLog, "ExpLogChg")
                ' The empty BeginUpdate/EndUpdate pair makes gridED repaint.
                gridED.BeginUpdate()
                gridED.EndUpdate()
                'update the grid with the changes, write the contents of the form to the grid working table
                gridED.UpdateData()

                'update the database work table
                fp_PopulateGrid()
            End If

            'hide the change panel
            gridChgED.Visible = False
            lblELEdit.Visible = False

        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        Finally
            cbExpLog.Dispose()
            'show all other buttons and menu items
            Me.TB.Tools("kClose").SharedProps.Enabled = True
            Me.TB.Tools("kEdit").SharedProps.Enabled = True
            Me.TB.Tools("kXAll").SharedProps.Enabled = True
            Me.TB.Tools("kMarkBilled").SharedProps.Enabled = True
            Me.TB.Tools("kPrint").SharedProps.Enabled = True

            'Disable OK, EditMemo, And Cancel buttons
            Me.TB.Tools("kOK").SharedProps.Enabled = False
            Me.TB.Tools("kEditMemo").SharedProps.Enabled = False
            Me.TB.Tools("kCancel").SharedProps.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Sums ELChgAmt over the project's posted entries (ELPosted -1) with ELBilled 'L', the same
    ''' filter the "FRMBILLREV" grid uses. No matching rows give an empty result, which is returned
    ''' as "0". The value comes back as a string, and frmMIED_Load puts it into both amount labels.
    ''' </summary>
    Private Function fp_GetChargeAmount()

        Dim str_SQL As String
        Dim s_ELChgAmt1 As String

        str_SQL = "SELECT SUM(ELChgAmt) AS ELChgAmt1 "
        str_SQL = str_SQL & "FROM ExpenseLog "
        str_SQL = str_SQL & "WHERE (((ELBilled)='L') AND "
        str_SQL = str_SQL & "((ProjectID)= '" & Replace(gs_TEDProjectID, "'", "''") & "') "
        str_SQL = str_SQL & "AND ((ELPosted)=-1)); "

        s_ELChgAmt1 = gf_ExecuteQueryScalar(str_SQL)

        If s_ELChgAmt1 = "" Then
            s_ELChgAmt1 = "0"
        End If
        fp_GetChargeAmount = s_ELChgAmt1

    End Function

    ''' <summary>
    ''' Reloads "ExpLog" through a new adapter on cnGlobal. In "FRMBILLREV" and "FRMMANINV" modes it
    ''' loads the project's posted 'L' entries; in any other mode it loads the project's 'P'
    ''' entries, both ordered by date. Clearing keeps the table's columns and binding while
    ''' replacing the rows. ColSwapEnded is suspended during the reload and re-enabled in Finally.
    ''' </summary>
    Private Sub fp_PopulateGrid()

        Dim s_SQL As String = ""

        Try
            Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ColSwapEnded, False)

            'populate the grid
            If gs_DetailType = "FRMBILLREV" Or gs_DetailType = "FRMMANINV" Then

                'Includes ExpAbrv in Project table
                s_SQL = "SELECT ELID, ELDate, ProjectID, EmployeeID, ExpID, ELDescription, ELUnits, "
                s_SQL = s_SQL & "ELCost, ELMarkup, ELTaxFlag, ELChgAmt, ElPosted, ELBillable, "
                s_SQL = s_SQL & "ELBilled, ELMemo, ELMemoFlag, ELTax1, ELTax2, ELTax3, isSub "
                s_SQL = s_SQL & "FROM ExpenseLog "
                s_SQL = s_SQL & "WHERE (((ELBilled)='L') AND "
                s_SQL = s_SQL & "((ProjectID)= '" & Replace(gs_TEDProjectID, "'", "''") & "') "
                s_SQL = s_SQL & "AND ((ELPosted)=-1)) "

                'NOTE:  The BillRevMIED Food is currently (06-15-99) using this code
                'within a procedure for the BillRev form.
                'Therefore, if you make any changes here, make the appropriate changes there also.

                s_SQL = s_SQL & " ORDER BY ELDate;"
            Else

                'Includes ExpAbrv in Project table
                s_SQL = "SELECT ELID, ELDate, ProjectID, EmployeeID, ExpID, ELDescription, ELUnits, "
                s_SQL = s_SQL & "ELCost, ELMarkup, ELTaxFlag, ELChgAmt, ElPosted, ELBillable, "
                s_SQL = s_SQL & "ELBilled, ELTax1, ELTax2, ELMemo,ELMemoFlag, ELTax3, isSub "
                s_SQL = s_SQL & "FROM ExpenseLog "
                s_SQL = s_SQL & "WHERE (ELBilled ='P') AND "
                s_SQL = s_SQL & "(ProjectID= '" & Replace(gs_TEDProjectID, "'", "''") & "')"

                'NOTE:  The BillRevMIED Food is currently (06-15-99) using this code
                'within a procedure for the BillRev form.
                'Therefore, if you make any changes here, make the appropriate changes there also.

                s_SQL = s_SQL & " ORDER BY ELDate;"
            End If

            ' A new adapter replaces whatever select cmdEdit_Click left on the old one.
            f_daExpLog = New System.Data.OleDb.OleDbDataAdapter(s_SQL, cnGlobal)

            If f_dsExpLog.Tables("ExpLog") Is Nothing = False Then
                f_dsExpLog.Tables("ExpLog").Clear()
            End If
            f_daExpLog.Fill(f_dsExpLog, "ExpLog")

            If fb_formIsLoading Then
                'Add new column to datatable to use as checkbox
                With f_dsExpLog.Tables("ExpLog").Columns
                    ' Unbound Boolean columns default to 0, which is False. They exist only in the
                    ' dataset and carry the Exclude and MarkPaid checkbox state.
                    With .Add("Exclude", System.Type.GetType("System.Boolean"))
                        .ReadOnly = False
                        .Unique = False
                        .DefaultValue = 0
                    End With
                    With .Add("MarkPaid", System.Type.GetType("System.Boolean"))
                        .ReadOnly = False
                        .Unique = False
                        .DefaultValue = 0
                    End With
                End With
            End If

            ' Leaves every freshly loaded row Unchanged, so HasChanges reports only later edits.
            f_dsExpLog.Tables("ExpLog").AcceptChanges()

        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        Finally
            Me.gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ColSwapEnded, True)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the edit panel and restores the normal toolbar without saving. Edits left in
    ''' "ExpLogChg" stay there until the next cmdEdit_Click clears that table.
    ''' </summary>
    Private Sub cmdCancel_Click()
        'hide the change panel
        gridChgED.Visible = False
        pnlChgTE.Visible = False
        pnlChgTE.SendToBack() 'comes into play if code messes up role as defaultActiveControl for this form

        lblELEdit.Visible = False

        CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = True
        CType(Me.TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = False
        CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = True
        CType(Me.TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).SharedProps.Visible = False

        'show all other buttons and menu items
        Me.TB.Tools("kClose").SharedProps.Enabled = True
        Me.TB.Tools("kEdit").SharedProps.Enabled = True
        Me.TB.Tools("kXAll").SharedProps.Enabled = True
        Me.TB.Tools("kMarkBilled").SharedProps.Enabled = True
        Me.TB.Tools("kPrint").SharedProps.Enabled = True

        'Disable OK, EditMemo, And Cancel buttons
        Me.TB.Tools("kOK").SharedProps.Enabled = False
        Me.TB.Tools("kEditMemo").SharedProps.Enabled = False
        Me.TB.Tools("kCancel").SharedProps.Enabled = False

    End Sub

    ''' <summary>
    ''' Lays out the edit grid. Description (up to 100 characters), units, cost and markup are
    ''' editable, and white backgrounds mark them. Date, IDs, tax flag and charge amount are
    ''' read-only. The loop at the end hides every column not in its keep-list, and it never unhides
    ''' a column hidden earlier, so ELBillable stays hidden. Enter is made to move to the next cell.
    ''' </summary>
    Private Sub gridChgED_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridChgED.InitializeLayout


        Dim i As Integer
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        Try

            'Create an UltraGridBand object and initialize it to the 
            'first band in the Bands collection.
            band = e.Layout.Bands(0)

            band.Columns("ELDate").Header.Caption = "Date"
            band.Columns("ELDate").Header.VisiblePosition = 1
            band.Columns("ELDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            band.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            band.Columns("ProjectID").Header.VisiblePosition = 2
            band.Columns("ProjectID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            band.Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & " ID"
            band.Columns("EmployeeID").Header.VisiblePosition = 3
            band.Columns("EmployeeID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            band.Columns("ExpID").Header.Caption = gs_ExpenseCode_CusLabels(0) & " ID"

            band.Columns("ExpID").Header.VisiblePosition = 4
            band.Columns("ExpID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            band.Columns("ELDescription").Header.Caption = "Description"
            band.Columns("ELDescription").Header.VisiblePosition = 5
            band.Columns("ELDescription").Width = 150
            band.Columns("ELDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            band.Columns("ELDescription").CellAppearance.BackColor2 = Color.White
            band.Columns("ELDescription").CellAppearance.BackColor = Color.White
            band.Columns("ELDescription").MaxLength = 100

            band.Columns("ELUnits").Header.Caption = "Units"
            band.Columns("ELUnits").Header.VisiblePosition = 6
            band.Columns("ELUnits").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            band.Columns("ELUnits").CellAppearance.BackColor2 = Color.White
            band.Columns("ELUnits").CellAppearance.BackColor = Color.White

            band.Columns("ELCost").Header.Caption = "Cost"
            band.Columns("ELCost").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            band.Columns("ELCost").Format = Format(0, "Currency")
            band.Columns("ELCost").CellAppearance.BackColor2 = Color.White
            band.Columns("ELCost").CellAppearance.BackColor = Color.White

            band.Columns("ELMarkup").Header.Caption = "MU"
            band.Columns("ELMarkup").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

            band.Columns("ELTaxFlag").Header.Caption = "Tax"
            band.Columns("ELTaxFlag").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            band.Columns("ELTaxFlag").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            band.Columns("ELTaxFlag").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            band.Columns("ELTaxFlag").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

            band.Columns("ELChgAmt").Header.Caption = "Chg Amt"
            band.Columns("ELChgAmt").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            band.Columns("ELChgAmt").Format = Format(0, "Currency")

            band.Columns("ELBillable").Header.Caption = "Billable"
            band.Columns("ELBillable").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            band.Columns("ELBillable").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            band.Columns("ELBillable").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            band.Columns("ELBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            ' ELBillable stays in the row even though hidden, because fp_CalcELChgAmt reads it to
            ' decide whether a charge is due.
            band.Columns("ELBillable").Hidden = True 'let this feild fall through to checked status


            'change appearance for bool as a checkbox
            band.Columns("isSub").Width = 100
            band.Columns("isSub").Header.Caption = "Sub"
            band.Columns("isSub").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            band.Columns("isSub").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            band.Columns("isSub").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            band.Columns("isSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            band.Columns("isSub").Width = 75

            band.Columns("ELID").Hidden = True
            band.Columns("ELPosted").Hidden = True
            band.Columns("ELBilled").Hidden = True
            band.Columns("ELTax1").Hidden = True
            band.Columns("ELTax2").Hidden = True
            band.Columns("ELTax3").Hidden = True

            band.Columns("ELMemoFlag").Header.Caption = "M"
            band.Columns("ELMemoFlag").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            band.Columns("ELMemoFlag").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            band.Columns("ELMemoFlag").TabStop = False
            band.Columns("ELMemoFlag").Width = 20
            band.Columns("ELMemoFlag").Hidden = True

            ' The keep-list check runs after the explicit settings, so any column not named here
            ' ends up hidden, including ELMemoFlag and ELMemo.
            For i = 0 To band.Columns.Count - 1
                If Not (band.Columns(i).Key = "ProjectID" Or band.Columns(i).Key = "EmployeeID" Or band.Columns(i).Key = "ActivityID" Or band.Columns(i).Key = "ExpID" Or band.Columns(i).Key = "ELDescription" Or band.Columns(i).Key = "ELUnits" Or band.Columns(i).Key = "ELBillable" Or band.Columns(i).Key = "ELCost" Or band.Columns(i).Key = "isSub" Or band.Columns(i).Key = "ELDate" Or band.Columns(i).Key = "ELChgAmt" Or band.Columns(i).Key = "ELMarkup") Then
                    band.Columns(i).Hidden = True
                End If
            Next

            band.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

            'Release the reference.
            band = Nothing

            ' apply color scheme
            Call gp_SetColorScheme(sender, False, False, True, True)

            ' Columns are stretched to fill the grid width.
            gridChgED.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

            Call gp_MakeEnterActLikeTab(gridChgED)
        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        End Try
    End Sub

    Private Sub dropdownProj_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownProj.InitializeLayout

    End Sub

    ''' <summary>
    ''' Marks every selected row billed. Each row is activated so gridED_AfterCellUpdate sees it as
    ''' ActiveRow. Exclude is cleared and "P" written while AfterRowUpdate is off, then MarkPaid is
    ''' set to -1 last; this last write is what reaches the MarkPaid branch. With no selection it
    ''' only shows a message. BeginUpdate and EndUpdate suspend painting across the loop.
    ''' </summary>
    Private Sub cmdMarkPaid_Click()
        Dim i As Int32
        Dim l_Rows As Int64

        l_Rows = gridED.Selected.Rows.Count

        If l_Rows = 0 Then
            MsgBox("Please select at least one row.", MsgBoxStyle.Information, "Message")
        Else

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            gridED.BeginUpdate()
            For i = 0 To l_Rows - 1

                'By the way, This function is just like the cmdExclude button click Except for the 
                'Column they set the value naming
                gridED.Selected.Rows(i).Activate()
                gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, False)

                gridED.Selected.Rows(i).Activate()
                gridED.Selected.Rows(i).Cells("Exclude").Value = 0
                gridED.Selected.Rows(i).Cells("ELBilled").Value = "P"
                gridED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, True)
                gridED.Selected.Rows(i).Cells("MarkPaid").Value = -1

            Next
            ' Leaves the first selected row active when the loop ends.
            gridED.Selected.Rows(0).Activate()
            fi_datachange = -1
            gridED.EndUpdate()
            'Update datasource if this grid is being used within
            'the frmBillRev form.
            If gs_DetailType <> "" Then
                ' In any named detail mode, the pending grid edit is pushed into the table.
                gridED.UpdateData()
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()

        End If

    End Sub
    ''' <summary>
    ''' Restores grid column preferences and toolbar state from the registry and disables OK,
    ''' EditMemo and Cancel until an edit starts. It also starts usage tracking. In "FRMBILLREV"
    ''' mode both amount labels start at the posted 'L' total, and fp_BillRevModTot later changes
    ''' only the current one. In other modes the bottom panel is hidden and the main panel fills the
    ''' form.
    ''' </summary>
    Private Sub frmMIED_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'get the users grid preferences stored in the registry
        Call gp_GetPreferences(Me.Name, gridED, gridED.DisplayLayout.Bands(0).Columns.Count - 1)

        lblELEdit.Visible = False

        'set the state of initial command and menu buttons
        Me.TB.Tools("kOK").SharedProps.Enabled = False
        Me.TB.Tools("kEditMemo").SharedProps.Enabled = False
        Me.TB.Tools("kCancel").SharedProps.Enabled = False

        'get the saved state of the toolbar
        If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            ' A stored "1" docks the toolbar at the bottom. Any other value keeps the designer's
            ' position.
            Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If
        CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "BFC", "0"))
        CType(TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "BFC2", "0"))
        CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "AFC", "0"))
        CType(TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "AFC2", "0"))

        'start instance tracking
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        Me.Tag = "Expense Details"


        If gs_DetailType = "FRMBILLREV" Then
            lblCurrentNetChgAmt.Text = fp_GetChargeAmount()
            lblOrgNetChgAmt.Text = lblCurrentNetChgAmt.Text
        Else
            pnlBottom.Visible = False
            frmMIED_Fill_Panel.Dock = DockStyle.Fill
        End If

    End Sub
    Private Sub cmdHelp_Click()
        On Error GoTo Error_Renamed
        ' Opens help topic 282 for this form and reports any failure through gp_ErrHandler.
        gp_ShowHelp(282, Me)
        Exit Sub
Error_Renamed:
        Call gp_ErrHandler(Err.Number, Err.Description, "frmMIEL_cmdhelp_Click()")
    End Sub
    ''' <summary>
    ''' Maps tbrMIED tool keys to the same command methods TB_ToolClick uses.
    ''' </summary>
    Private Sub tbrMIED_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case "Edit"
                cmdEdit_Click()
            Case "Exclude All"
                cmdXAll_Click()
            Case "Mark Billed"
                cmdMarkPaid_Click()
            Case "Print"
                cmdPrint_Click()
            Case "Send to Excel"
                Dim s_XLTemplate As String
                ' An empty return means no workbook to open, so navigation is skipped.
                s_XLTemplate = gp_SendToExcel(gridED)
                If s_XLTemplate <> "" Then
                    gp_Navigate(Me, s_XLTemplate)
                End If
        End Select

    End Sub

    Private Sub gridChgED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridChgED.KeyDown

        ' gp_GridNavigation handles key navigation in the edit grid.
        gp_GridNavigation(sender, e)
    End Sub

    ''' <summary>
    ''' Normalises an edited units, cost or markup cell and recomputes the charge amount. Null or
    ''' blank becomes 0, the value is formatted to two decimals, and a negative value is flipped
    ''' positive; for example "-3.456" becomes 3.46. All grid events are off during this, so these
    ''' writes don't re-enter the handler. Every handled edit sets fi_datachange to -1.
    ''' </summary>
    Private Sub gridChgED_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridChgED.AfterCellUpdate

        gridChgED.EventManager.AllEventsEnabled = False

        Select Case e.Cell.Column.Key.ToUpper

            Case "ELUNITS"
                If IsDBNull(e.Cell.Value) Then e.Cell.Value = 0
                If e.Cell.Text.Trim = "" Then e.Cell.Value = 0

                If Not IsDBNull(e.Cell.Value) Then
                    e.Cell.Value = FormatNumber(e.Cell.Value, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    If e.Cell.Value < 0 Then e.Cell.Value = -1 * e.Cell.Value
                End If
                Call fp_CalcELChgAmt()
                fi_datachange = -1

            Case "ELCOST", "ELMARKUP"

                If IsDBNull(e.Cell.Value) Then e.Cell.Value = 0
                If e.Cell.Text.Trim = "" Then e.Cell.Value = 0

                e.Cell.Value = FormatNumber(e.Cell.Value, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                If e.Cell.Value < 0 Then e.Cell.Value = -1 * e.Cell.Value
                Call fp_CalcELChgAmt()
                fi_datachange = -1

        End Select
        gridChgED.EventManager.AllEventsEnabled = True
    End Sub

    ''' <summary>
    ''' Recomputes ELChgAmt on gridChgED's active row. Blank units are written back as 1, blank
    ''' cost, markup and taxes as 0, and markup and taxes are read as percents. A non-billable row
    ''' gets 0. Otherwise units × cost × (1 + markup), plus tax unless ELTaxFlag is nonzero.
    ''' Example: 3 units at 10 with 20 markup gives 36; taxes 5 and 2 add 36 × 0.07 = 2.52, for
    ''' 38.52.
    ''' </summary>
    Private Sub fp_CalcELChgAmt()
        Dim dollars As Decimal
        Dim chgamount As Decimal
        Dim cost As Double
        Dim unit_pre As Double
        Dim markup As Double
        Dim taxflag As Short
        Dim tax1 As Double
        Dim tax2 As Double
        Dim tax3 As Double
        Dim b_ELBillable As Boolean
        Dim d_TaxTotal As Decimal

        Try

            ' Both events are suspended while the row's cells are written and re-enabled in
            ' Finally, so the calculation's own writes don't trigger further handling.
            gridChgED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)
            gridChgED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ClickCellButton, False)

            ' init variables
            Dim s As String = gridChgED.ActiveRow.Cells("ELUnits").Text & ""

            If s = "" Then
                gridChgED.ActiveRow.Cells("ELUnits").Value = "1"
                unit_pre = 1
            Else
                unit_pre = CDbl(s)
            End If

            ' Cost is read from the cell's Value, while the other inputs are read from display
            ' Text.
            s = gridChgED.ActiveRow.Cells("ELCost").Value & ""
            If s = "" Then
                gridChgED.ActiveRow.Cells("ELCost").Value = 0
                cost = 0
            Else
                cost = CDbl(s)
            End If

            s = gridChgED.ActiveRow.Cells("ELMarkup").Text & ""
            If s = "" Then
                gridChgED.ActiveRow.Cells("ELMarkup").Value = 0
                markup = 0 * 0.01
            Else
                markup = CDbl(s) * 0.01
            End If

            ' A null tax flag leaves taxflag at 0, which means tax is applied.
            If Not IsDBNull(gridChgED.ActiveRow.Cells("ELTaxFlag").Value) Then
                taxflag = CInt(gridChgED.ActiveRow.Cells("ELTaxFlag").Value)
            End If

            s = gridChgED.ActiveRow.Cells("ELChgAmt").Text & ""
            If s = "" Then
                gridChgED.ActiveRow.Cells("ELChgAmt").Value = 0
                chgamount = 0
            Else
                chgamount = CDec(s)
            End If

            ' A blank billable text leaves the entry non-billable, which zeroes its charge.
            If gridChgED.ActiveRow.Cells("ELBillable").Text <> "" Then
                b_ELBillable = CBool(gridChgED.ActiveRow.Cells("ELBillable").Text)
            End If

            s = gridChgED.ActiveRow.Cells("ELTax1").Text & ""
            If s = "" Then
                gridChgED.ActiveRow.Cells("ELTax1").Value = "0"
                tax1 = 0 * 0.01
            Else
                tax1 = CDbl(s) * 0.01
            End If

            s = gridChgED.ActiveRow.Cells("ELTax2").Text & ""
            If s = "" Then
                gridChgED.ActiveRow.Cells("ELTax2").Value = "0"
                tax2 = 0 * 0.01
            Else
                tax2 = CDbl(s) * 0.01
            End If

            s = gridChgED.ActiveRow.Cells("ELTax3").Text & ""
            If s = "" Then
                gridChgED.ActiveRow.Cells("ELTax3").Value = "0"
                tax3 = 0 * 0.01
            Else
                tax3 = CDbl(s) * 0.01
            End If


            'if expense entry is non-billable, set the chg ammount
            If Not b_ELBillable Then
                chgamount = 0
                gridChgED.ActiveRow.Cells("ELChgAmt").Value = chgamount
            Else


                'calculate the amount
                dollars = cost * unit_pre
                gridChgED.ActiveRow.Cells("ELChgAmt").Value = dollars
                ' Each intermediate is written to the cell and read back from its displayed Text.
                ' The next step therefore works from what the cell shows.
                dollars = gridChgED.ActiveRow.Cells("ELChgAmt").Text
                chgamount = dollars * (1 + markup)
                gridChgED.ActiveRow.Cells("ELChgAmt").Value = chgamount

                'Calculate the Tax Total Amount
                chgamount = gridChgED.ActiveRow.Cells("ELChgAmt").Text

                'calculate the amount
                'ELTaxFlag = 0 apply tax
                'ELTaxFlag = 1 override tax
                If taxflag = 0 Then
                    ' With the flag at 0, the three tax percents add up to a single rate on the
                    ' marked-up amount.
                    d_TaxTotal = chgamount * (tax1 + tax2 + tax3)
                Else
                    d_TaxTotal = System.Math.Abs(0)
                End If

                'Add TaxTotal to the Chg amount.
                chgamount = chgamount + d_TaxTotal
                gridChgED.ActiveRow.Cells("ELChgAmt").Value = chgamount

            End If

        Catch ex As Exception
            Call gp_ExceptionHandler(ex)
        Finally
            gridChgED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
            gridChgED.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ClickCellButton, True)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmTimeCardMemo on a memo. Nothing happens when gridED is empty or has no active row,
    ''' and a new blank row is refused with a warning. The memo is first loaded as RTF; if that
    ''' raises an error, it is loaded as plain text. When gs_MemoCall is "MIED", the memo comes from
    ''' gridChgED's active row and the caret is placed at its end.
    ''' </summary>
    Private Sub cmdEditMemo_Click()

        On Error GoTo Error_Renamed

        'disallow entry if grid is empty
        If gridED.Rows.Count = 0 Then Exit Sub

        'disallow entry if no active cell
        If gridED.ActiveRow Is Nothing Then Exit Sub

        'disallow memo entry for blank records
        Dim s_ELID As String = Trim(gridED.ActiveRow.Cells("ELID").Text & "")
        ' The refusal applies only when ELID is blank and the row hasn't been edited. A blank ID
        ' on an edited row still opens the memo.
        If s_ELID = "" And Not gridED.ActiveRow.DataChanged Then
            MessageBox.Show("Cannot edit memo on a blank entry", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' If the memo form is already open, gs_MemoCall keeps whatever its opener set. The
        ' "FRMEXPLOG" branch then reads the memo from frmExpLog's grid instead.
        If Not frmTimeCardMemo.IsLoaded Then
            gs_MemoCall = "MIED"
        End If

        ' Errors are ignored only around the RTF load; the handler is restored afterwards.
        If gs_MemoCall = "FRMEXPLOG" Then
            'Ignore errors here
            On Error Resume Next
            Err.Clear()
            frmTimeCardMemo.DefInstance.txtMemo.Rtf = frmExpLog.DefInstance.gridEl.ActiveRow.Cells("ELMemo").Text & ""
            'Clear any errors
            If Err.Number <> 0 Then
                frmTimeCardMemo.DefInstance.txtMemo.Text = frmExpLog.DefInstance.gridEl.ActiveRow.Cells("ELMemo").Text & ""
            End If
            'Resume raising errors
            On Error GoTo Error_Renamed
            frmTimeCardMemo.DefInstance.Show()
            frmTimeCardMemo.DefInstance.txtMemo.Focus()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        ElseIf gs_MemoCall = "MIED" Then
            'Ignore errors here
            On Error Resume Next
            Err.Clear()
            frmTimeCardMemo.DefInstance.txtMemo.Rtf = gridChgED.ActiveRow.Cells("ELMemo").Text & ""
            'Clear any errors
            If Err.Number <> 0 Then
                frmTimeCardMemo.DefInstance.txtMemo.Text = gridChgED.ActiveRow.Cells("ELMemo").Text & ""
            End If
            frmTimeCardMemo.DefInstance.Show()
            frmTimeCardMemo.DefInstance.txtMemo.Focus()
            frmTimeCardMemo.DefInstance.txtMemo.SelectionStart = Len(frmTimeCardMemo.DefInstance.txtMemo.Text)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
        End If

        Exit Sub

Error_Renamed:

        Call gp_ErrHandler(Err.Number, Err.Description, "frmExpLog_cmdMemo_Click")
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Routes TB tool keys to the command methods. Fit tools work in pairs per grid: checking
    ''' auto-fit unchecks best-fit, and the reverse, while unchecking sets the grid's AutoFitStyle
    ''' back to None.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kPrint"
                cmdPrint_Click()
            Case "kClose"
                cmdClose_Click()
            Case "kMarkBilled"
                cmdMarkPaid_Click()
            Case "kXAll"
                cmdXAll_Click()
            Case "kEdit"
                cmdEdit_Click()
            Case "kEditMemo"
                cmdEditMemo_Click()
            Case "kOK"
                ' Focus moves off gridChgED before saving, so a cell still being edited is ended
                ' before cmdOK_Click reads the changes.
                Me.lblELEdit.Focus()
                cmdOK_Click()
            Case "kCancel"
                cmdCancel_Click()

            Case "kAutofit"
                If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    gridED.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    gridED.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If

            Case "kAutofit2"
                If CType(TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    CType(TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    gridChgED.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    gridChgED.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If
            Case "kBestFit"
                If CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    ' Best-fit sizes gridED's columns once through clsCustomizeGridControl rather
                    ' than setting an AutoFitStyle.
                    Dim cg As New clsCustomizeGridControl
                    cg.PerformBestFit(Me.gridED, True)

                Else
                    gridED.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If

            Case "kBestFit2"
                If CType(TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    CType(TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    Dim cg As New clsCustomizeGridControl
                    cg.PerformBestFit(Me.gridChgED, True)
                Else
                    gridChgED.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None

                End If

        End Select

    End Sub


    ''' <summary>
    ''' Handles tbrMIED tool keys, including filter-by-selection on gridED. A checked filter that
    ''' gp_FilterBySelection reports as not applied is unchecked again. Unchecking the tool removes
    ''' the filter. Exceptions from filtering are caught and dropped.
    ''' </summary>
    Private Sub tbrMIED_ToolClick_1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrMIED.ToolClick
        Select Case e.Tool.Key
            Case "Edit"
                cmdEdit_Click()
            Case "Exclude All"
                cmdXAll_Click()
            Case "Mark Billed"
                cmdMarkPaid_Click()
            Case "Print"
                cmdPrint_Click()
            Case "Send to Excel"
                Dim s_XLTemplate As String
                s_XLTemplate = gp_SendToExcel(gridED)
                If s_XLTemplate <> "" Then
                    gp_Navigate(Me, s_XLTemplate)
                End If
            Case "kFilterBySelection"
                Try
                    If CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                        If Not gp_FilterBySelection(gridED, True) Then
                            CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                        End If
                    Else
                        gp_FilterBySelection(gridED, False)
                    End If
                Catch ex As Exception

                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Keeps the user in the current cell while cost, units or markup text isn't numeric. Blank
    ''' text counts as non-numeric too, so clearing one of these cells also blocks leaving it.
    ''' </summary>
    Private Sub gridChgED_BeforeExitEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventArgs) Handles gridChgED.BeforeExitEditMode

        If Not IsNumeric(gridChgED.ActiveRow.Cells("ELCost").Text) Or Not IsNumeric(gridChgED.ActiveRow.Cells("ELUnits").Text) Or Not IsNumeric(gridChgED.ActiveRow.Cells("ELMarkup").Text) Then
            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Loads the three row colors from the "FRMEXPLOG" preferences as OLE color integers. Defaults
    ''' are black for billable, red for non-billable and blue for billed. RGB() produces the same
    ''' OLE color layout that ColorTranslator.FromOle reads.
    ''' </summary>
    Private Sub fp_SetStyle()

        Dim i_Color As Integer
        Dim s_RegistryPref As String


        'set billable color
        s_RegistryPref = gf_GetRegistryPrefs("FRMEXPLOG", "BILLABLE") & ""
        If s_RegistryPref <> "" Then
            i_Color = CInt(s_RegistryPref)
        Else
            i_Color = RGB(0, 0, 0)
        End If

        BILLABLE = ColorTranslator.FromOle(i_Color)

        'set non-billable color
        'default non-billable to red
        s_RegistryPref = gf_GetRegistryPrefs("FRMEXPLOG", "NONBILLABLE") & ""
        If s_RegistryPref <> "" Then
            i_Color = CInt(s_RegistryPref)
        Else
            i_Color = RGB(255, 0, 0)
        End If

        NONBILLABLE = ColorTranslator.FromOle(i_Color)

        'set billed color
        s_RegistryPref = gf_GetRegistryPrefs("FRMEXPLOG", "BILLED") & ""
        If s_RegistryPref <> "" Then
            i_Color = CInt(s_RegistryPref)
        Else
            i_Color = RGB(0, 0, 255)
        End If

        BILLED = ColorTranslator.FromOle(i_Color)


    End Sub

    ''' <summary>
    ''' Colors a gridED row by its billable flag and ELBilled code. Codes "B" and "P" always use
    ''' BILLED. Any other code uses BILLABLE for billable rows and NONBILLABLE for the rest. A blank
    ''' billable flag counts as "0" (False), and a blank code counts as "N". Errors go to
    ''' gp_ErrHandler.
    ''' </summary>
    Private Sub fp_ApplyColorCoding(ByVal e As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim s_ELBillable As String
        Dim s_ELBilled As String
        Dim bELBillable As Boolean = True

        On Error GoTo Error_Renamed

        With e
            s_ELBillable = .Cells("ELBillable").Value & ""
            If s_ELBillable = "" Then s_ELBillable = "0"

            s_ELBilled = .Cells("ELBilled").Value & ""
            If s_ELBilled = "" Then s_ELBilled = "N"

            ' The flag text must convert to Boolean. "0" gives False, and "-1" or "True" give
            ' True.
            Select Case CType(s_ELBillable, Boolean)
                Case False
                    Select Case s_ELBilled

                        Case "B", "P"
                            .Appearance.ForeColor = BILLED

                        Case Else '"N","L"
                            .Appearance.ForeColor = NONBILLABLE
                    End Select

                Case True
                    Select Case s_ELBilled

                        Case "B", "P"
                            .Appearance.ForeColor = BILLED

                        Case "N", "L"
                            .Appearance.ForeColor = BILLABLE
                        Case Else
                            .Appearance.ForeColor = BILLABLE
                    End Select

            End Select

        End With

        Exit Sub

Error_Renamed:
        Call gp_ErrHandler(Err.Number, Err.Description, "frmMIED_fb_ApplyColorCoding")
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

End Class
