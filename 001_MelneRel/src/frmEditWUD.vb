Imports System.Data.OleDb
''' <summary>
''' Form that lists one project's locked, posted, billable time entries for a date range and lets
''' the user write them up or down. A write-up is either a percentage or an amount applied to the
''' selected rows, or a direct edit of a row's Amount cell. Each change is stored as the WUD
''' multiplier on the TimeEntry rows. When the form closes, the recalculated service totals are
''' copied back into the active row of frmBillRev if they differ from the totals read at load.
''' </summary>
Public Class frmEditWUD

    ''' <summary>
    ''' Holds the single table "dataTE" that subRefreshGrid fills; subApply builds DataViews over it
    ''' for filtering, and the close handler disposes it.
    ''' </summary>
    Dim dsTC As New DataSet
    ''' <summary>
    ''' Reused as the select command of OleDbDataAdapter1; its text is replaced on every refresh.
    ''' </summary>
    Dim cmdSelectTC As New OleDb.OleDbCommand
    ''' <summary>
    ''' Service plus tax total read at load; the closing handler compares it with the current total
    ''' to decide whether anything is written back to frmBillRev.
    ''' </summary>
    Public fd_Org_NetServiceAmt As Double

    ''' <summary>
    ''' Shared instance handed out by DefInstance; the close handler sets it back to Nothing so the
    ''' next access builds a fresh form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmEditWUD
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' The four fs_ fields are set through the write-only properties below before the form loads;
    ''' fp_FormLoad copies them into labels, and fs_ProjectID filters every query on the form.
    ''' </summary>
    Private fs_DateFrom As String
    Private fs_DateTo As String
    Private fs_ProjectID As String
    Private fs_ProjectName As String
    ''' <summary>
    ''' Shared switch that starts True; when False, DefInstance hands back Nothing instead of the
    ''' form.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True
    ''' <summary>
    ''' The wait cursor covers only the designer initialisation; data loading happens later in the
    ''' Load handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Cursor.Current = Cursors.WaitCursor
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Cursor.Current = Cursors.Default
        'Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' These properties must be set before the form is shown, because fp_FormLoad reads them and
    ''' parses the two dates with CDate.
    ''' </summary>
    Public WriteOnly Property BillingProjectName() As String
        Set(ByVal Value As String)
            fs_ProjectName = Value
        End Set
    End Property

    Public WriteOnly Property BillingProjectID() As String
        Set(ByVal Value As String)
            fs_ProjectID = Value
        End Set
    End Property
    Public WriteOnly Property BillingDateFrom() As String
        Set(ByVal Value As String)
            fs_DateFrom = Value
        End Set
    End Property

    Public WriteOnly Property BillingDateTo() As String
        Set(ByVal Value As String)
            fs_DateTo = Value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates the form on first use or after the previous instance was disposed, so callers
    ''' can always reach a live form by this name.
    ''' </summary>
    Public Shared Property DefInstance() As frmEditWUD
        Get
            ' IsDisposed catches a form that was closed but whose reference was not cleared, and
            ' replaces it.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEditWUD()
                m_InitializingDefInstance = False
            End If
            ' Assigning to DefInstance inside its own getter sets the return value; with
            ' fbAllowRead False the stored instance is also dropped.
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmEditWUD)
            ' The close handler uses this setter with Nothing to release the instance.
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region "Form Variables"
    ''' <summary>
    ''' Org values are captured once at load; Cur values are recomputed from the database after each
    ''' update and are what the closing handler copies to frmBillRev.
    ''' </summary>
    Dim fd_Org_ServiceAmt As Double
    Dim fd_Org_ServiceTaxAmt As Double
    Dim fd_Cur_NetServiceAmt As Double
    Dim fd_Cur_ServiceAmt As Double
    Dim fd_Cur_ServiceTaxAmt As Double
    ''' <summary>
    ''' Extra-work amount; it is only refreshed after an update, so it stays 0 if the user changes
    ''' nothing.
    ''' </summary>
    Dim fd_Cur_ExtraAmount As Decimal

    ''' <summary>
    ''' Date range already formatted by MakeUSDATE; embedded in query text inside quotes for SQL or
    ''' # marks for the other provider.
    ''' </summary>
    Dim strDateFrom As String
    Dim strDateTo As String
    ''' <summary>
    ''' Set by subApply so that btnUpdate can re-apply the same filter after it reloads the grid.
    ''' </summary>
    Dim blnFilApplied As Boolean = False
    ''' <summary>
    ''' Amount cell value captured in BeforeCellUpdate; AfterCellUpdate compares against it to skip
    ''' edits that leave the value unchanged.
    ''' </summary>
    Dim fd_old_NetServiceAmt As Double
#End Region

#Region "Form Constants"
#End Region

    ''' <summary>
    ''' Order matters: the connection is opened first, and the dates are converted before
    ''' subRefreshGrid, fp_FloodCombos and the total functions, which all embed strDateFrom and
    ''' strDateTo in their SQL.
    ''' </summary>
    Private Sub fp_FormLoad()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' DESCRIPTION: Initializations for form load
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Try
            ' Open a connection to the global database
            gp_cnGlobal(True)

            'No constrains for supervisor
            'Check Access
            If gb_SecurityOn And gs_UserID.Trim.ToUpper <> "SUPERVISOR" Then
                ' On a CustomException the form closes and the rest of the load is skipped.
                Try
                Catch ex As CustomException

                    Me.Close()
                    Exit Sub
                End Try
            End If

            ' Totals are reset so a reused instance does not carry values from an earlier project.
            fd_Org_NetServiceAmt = 0
            fd_Org_ServiceAmt = 0
            fd_Org_ServiceTaxAmt = 0
            fd_Cur_NetServiceAmt = 0
            fd_Cur_ServiceAmt = 0
            fd_Cur_ServiceTaxAmt = 0
            fd_Cur_ExtraAmount = 0
            'Position form
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                ' Position form from registry info
                Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), _
                    CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), _
                    CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "614")), _
                    CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "456")))

                ' Processes pending window messages so the restored bounds take effect before the
                ' grid is loaded.
                System.Windows.Forms.Application.DoEvents()
            Else
                ' The close handler saves State "2" when the form was maximised, so bounds are
                ' ignored and the form opens maximised.
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
            Cursor.Current = Cursors.WaitCursor

            ' The raw property strings are shown as given; only the converted copies below go into
            ' queries.
            lblBillingDateFrom.Text = fs_DateFrom
            lblBillingDateTo.Text = fs_DateTo
            lblTextProjectID.Text = fs_ProjectID
            lblTextProjectName.Text = fs_ProjectName


            ' CDate parses with the current culture, and MakeUSDATE produces the form used in
            ' every date filter on this form.
            strDateFrom = MakeUSDATE(CDate(Me.fs_DateFrom))

            strDateTo = MakeUSDATE(CDate(Me.fs_DateTo))


            ' Loads the grid first so the preference and layout calls below find its columns.
            subRefreshGrid()

            'Set grid preferences
            GetRegistrySettings.gp_GetPreferences(Me.Name, gridTE, CShort(gridTE.DisplayLayout.Bands(0).Columns.Count), False, False)
            ' Replaces the static project captions with the customised label text.
            subSetCustomLabels()

            gp_MakeEnterActLikeTab(gridTE)


            ' Chooses the first view-by mode; fp_FloodCombos reads cmbViewBy.Text, so this must
            ' come before it.
            cmbViewBy.SelectedIndex = 0
            fp_FloodCombos()
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Read the service amt from timeentry
            ' Original service amount from timeentry
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            fd_Org_ServiceAmt = Convert.ToDouble(funGetServiceAmt())
            ' Org and Cur start equal, so closing without edits leaves frmBillRev untouched.
            fd_Cur_ServiceAmt = fd_Org_ServiceAmt

            fd_Org_ServiceTaxAmt = Convert.ToDouble(funGetServiceTaxAmt())
            fd_Cur_ServiceTaxAmt = fd_Org_ServiceTaxAmt

            ' Net is service plus the tax on service, e.g. 1000 service and 80 tax give 1080.
            fd_Org_NetServiceAmt = fd_Org_ServiceAmt + fd_Org_ServiceTaxAmt

            fd_Cur_NetServiceAmt = fd_Org_NetServiceAmt
            ' At load, both labels show the same formatted net amount; only the current label
            ' changes after edits.
            lblOrgNetServiceAmt.Text = FormatCurrency(fd_Org_NetServiceAmt, DecimalPlaces).ToString
            lblCurrentNetServiceAmt.Text = lblOrgNetServiceAmt.Text

            ttWUD.SetToolTip(txtWUDPercentage, "% value or amount")
        Catch exp As Exception
            ' Any load error is reported and the form stays open with whatever was loaded so far.
            MessageBox.Show("An unknown error occured during loading: " & exp.Message, _
                "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Uses the first entry of the project custom labels as the prefix for both captions.
    ''' </summary>
    Private Sub subSetCustomLabels()
        lblProjectID.Text = gs_Project_CusLabels(0) & " ID:"
        lblProjectName.Text = gs_Project_CusLabels(0) & " Name:"
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key; keys not listed here are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kPrint"
                cmdPrint_Click()
            Case "kSelectAll"
                cmdSelAll_Click()
            Case "kApply"
                subApply()
            Case "kClose"
                cmdClose_Click()
            Case "kAutofit"
                ' The autofit tool is a state button, so this reads its new checked state rather
                ' than toggling.
                chkAutoFitColumns_CheckedChanged()
            Case "kCal"
                gp_ShowCalculator()
        End Select

    End Sub
    ''' <summary>
    ''' Opens the report picker as a modal dialog, then prints the chosen report for this project;
    ''' gs_SelectedRptPath left empty by the picker means nothing is printed.
    ''' </summary>
    Private Sub cmdPrint_Click()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' PURPOSE  :    To give the layer to select a report considering
        '               some data values.
        ' PARAMETERS:   None
        ' RETURNS  :    None
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim objFrmSelectReport As frmSelectReport
        Dim strReportFile As String
        Dim sReportWhere As String
        Dim printFormula(0), printFormulaValues(0) As String
        Try

            Cursor.Current = Cursors.WaitCursor
            objFrmSelectReport = New frmSelectReport

            ' tell sub-form who is calling it
            With objFrmSelectReport
                ' The picker reads fs_CallingForm to decide which reports to offer.
                .fs_CallingForm = "FRMWUD"
                .ShowDialog()
            End With

            ' clean up form and remove from memory
            objFrmSelectReport = Nothing


            ' An empty path means no report was chosen, so the method leaves without printing.
            If gs_SelectedRptPath <> "" Then
                strReportFile = gs_SelectedRptPath
            Else
                Exit Sub
            End If
            ' ======================================================
            sReportWhere = "{TimeEntry.ProjectID} = " & "'" & fs_ProjectID & "'"
            ' The record filter limits the report to the current project only; the billing date
            ' range is not part of it.
            gp_PrintReport("PV", strReportFile, sReportWhere, 0, printFormula, printFormulaValues, "", False, "", False)
            ' =========================================================================================
            Cursor.Current = Cursors.Default

        Catch exp As Exception
            gp_ExceptionHandler(exp, False, True)
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Errors raised while showing help are swallowed so the form keeps working.
    ''' </summary>
    Private Sub cmdHelp_Click()
        Try

            gp_ShowHelp(68, Me)
        Catch exp As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selects every grid row inside BeginUpdate and EndUpdate so the grid repaints once; the first
    ''' row is activated so ActiveRow is set.
    ''' </summary>
    Private Sub cmdSelAll_Click()
        Dim intRowCount As Integer
        Cursor.Current = Cursors.WaitCursor
        With gridTE
            .BeginUpdate()
            If .Rows.Count > 0 Then
                .Rows(0).Activated = True
            End If

            For intRowCount = 0 To .Rows.Count - 1
                .Rows(intRowCount).Selected = True
            Next intRowCount
            .EndUpdate()
            .Focus()
        End With

        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Switches the grid between resizing all columns to fit and fixed widths, following the
    ''' autofit tool's checked state.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged()
        'set the autosize mode for columns on the grid
        'if the autofit tool is checked.

        If CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            'autosize grid and fill out to column
            gridTE.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        Else
            'dont autosize grid
            gridTE.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None

        End If
    End Sub

    ''' <summary>
    ''' Closing raises FormClosing and FormClosed, which write totals back and save settings.
    ''' </summary>
    Private Sub cmdClose_Click()
        Try
            Me.Close()
        Catch exp As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the full initialisation, sets the caption used when returning to preview, and turns
    ''' autofit on by default.
    ''' </summary>
    Private Sub frmEditWUD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' =====================================================================================
        ' Initialise the form
        ' =====================================================================================
        fp_FormLoad()

        ' =====================================================================================
        ' set caption for returning to preview
        ' =====================================================================================
        Me.Tag = "Write Up"

        ' ===================================================================================
        CType(Me.TB.Toolbars(0).Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True

        ' Usage tracking runs only when the global tracker exists; the matching EndUsageTrack is
        ' in the Closed handler.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Turns a directly edited Amount into a WUD multiplier for that row, saves it, reloads the
    ''' grid and recomputes the totals.
    ''' </summary>
    Private Sub gridTE_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridTE.AfterCellUpdate
        ' Only Amount edits that actually change the value captured in BeforeCellUpdate are
        ' processed.
        If e.Cell.Column.Key = "TEAmount" AndAlso e.Cell.Value <> fd_old_NetServiceAmt Then
            Dim dQty As Double = 0
            ' Amount over rate times hours gives the multiplier including tax, e.g. 242 with rate
            ' 100 and 2 hours gives 1.21.
            dQty = e.Cell.Value / (e.Cell.Row.Cells("TEBillRate").Value * e.Cell.Row.Cells("TEHours").Value)
            Dim sId As New System.Text.StringBuilder
            Dim TeDesc As String
            Dim strNow As String
            ' The edited row is the active row, so its cells supply the log description and the
            ' TEID.
            With Me.gridTE.ActiveRow
                ' Log description is date, employee, project, activity and hours joined by colons.
                TeDesc = (.Cells("TEDate").Text).Trim & ":" & (.Cells("EmployeeID").Text).Trim & _
                ":" & (.Cells("ProjectID").Text).Trim & ":" & (.Cells("ActivityID").Text).Trim & _
                ":" & (.Cells("TEHours").Text).Trim

                ' For the SQL provider the id is wrapped in braces and quotes; otherwise it is
                ' wrapped in braces only, and a trailing comma is added.
                If gs_DataProvider = "SQL" Then
                    sId.Append("'{" & Convert.ToString(.Cells("TEID").Value) & "}',")
                Else
                    sId.Append("{" & Convert.ToString(.Cells("TEID").Value) & "},")
                End If
            End With

            ' Strips the trailing comma added above before the id list goes into the IN clause.
            If sId.Length > 0 Then
                sId = sId.Remove(sId.Length - 1, 1)
                Dim sql As String
                gp_cnGlobal(True)
                ' Reads the sum of the row's three tax percentages through a parameter rather than
                ' in the SQL text.
                Dim cmdTax As New OleDbCommand("SELECT (tetax1+tetax2+tetax3) FROM TimeEntry WHERE TEID=?", cnGlobal)
                cmdTax.Parameters.AddWithValue("TEID", e.Cell.Row.Cells("TEID").Value)
                ' Appending an empty string turns a null result into "", so rows without tax skip
                ' the division below.
                Dim sTax As String = cmdTax.ExecuteScalar() & ""
                ' Removes tax from the multiplier, e.g. 1.21 with 10 percent total tax becomes
                ' 1.1, which the grid shows as WUD 10.
                If sTax <> "" Then dQty = dQty / (1 + Convert.ToDouble(sTax) / 100)
                If gs_DataProvider.ToUpper = "SQL" Then
                    ' LastUpdated is stamped with the current time converted to UTC, delimited for
                    ' the active provider.
                    strNow = "'" & MakeUSDATE(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "'"
                Else
                    strNow = "#" & MakeUSDATE(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#"
                End If

                ' Invariant culture keeps a dot as the decimal separator in the SQL whatever the
                ' user's locale.
                sql = "UPDATE TimeEntry SET WUD=" & dQty.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", LastUpdated=" & strNow & " WHERE TEID IN (" & sId.ToString & ")"
                gf_ExecuteQuery(sql, Nothing)
                ' Writes one log record of user, entity, action and row description, with a fixed
                ' separator between fields.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & _
                                                    "Time Entry " & "~" & Chr(246) & "~" & _
                                                    "Modify~" & Chr(246) & "~" & TeDesc)
                ' Reloading rebinds the grid to the whole table, so a filter from subApply is no
                ' longer shown after this edit.
                subRefreshGrid()

                gp_ShowConfirmMessage("Data Updated Successfully!", True)

                ' Current totals are re-read from the database so the closing handler copies the
                ' saved values.
                fd_Cur_ServiceAmt = Convert.ToDouble(funGetServiceAmt())
                fd_Cur_ServiceTaxAmt = Convert.ToDouble(funGetServiceTaxAmt())
                fd_Cur_NetServiceAmt = fd_Cur_ServiceAmt + fd_Cur_ServiceTaxAmt
                ' Extra amount covers only extra-work rows and carries no tax.
                fd_Cur_ExtraAmount = CDec(Convert.ToDouble(funGetExtraAmt()))
                lblCurrentNetServiceAmt.Text = FormatCurrency(CStr(fd_Cur_NetServiceAmt), DecimalPlaces)

            End If


        End If

    End Sub

    ''' <summary>
    ''' Captures the Amount value before the edit is committed, for the comparison in
    ''' AfterCellUpdate.
    ''' </summary>
    Private Sub gridTE_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridTE.BeforeCellUpdate
        If e.Cell.Column.Key = "TEAmount" Then
            fd_old_NetServiceAmt = e.Cell.Value
        End If
    End Sub

    ''' <summary>
    ''' Sets grid behaviour and column captions each time the layout is built; id, timestamp, rate
    ''' and status columns are hidden, and Amount is the only listed column not made ActivateOnly,
    ''' so it is the one users can edit.
    ''' </summary>
    Private Sub gridTE_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridTE.InitializeLayout
        With gridTE.DisplayLayout
            ' Header clicks sort on several columns; the close handler stores only the first
            ' sorted column.
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        End With

        With Me.gridTE.DisplayLayout.Bands(0)
            'hide the columns that shouldnt be seen
            .Columns("TEID").Hidden = True
            .Columns("LastUpdated").Hidden = True
            .Columns("TEBillRate").Hidden = True
            .Columns("TEBillStatus").Hidden = True
            .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & " ID"
            .Columns("EmployeeID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("EmployeeID").Width = 130
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Width = 130
            .Columns("ProjectID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("TEDate").Header.Caption = "Date"
            .Columns("TEDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("TEDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("ActivityID").Header.Caption = gs_ActivityCode_CusLabels(0) & " ID"
            .Columns("ActivityID").Width = 75
            .Columns("ActivityID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("TEDescription").Header.Caption = "Description"
            .Columns("TEDescription").Width = 170
            .Columns("TEDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("TEHours").Header.Caption = "B-Hrs"
            .Columns("TEHours").Width = 50
            .Columns("TEHours").Format = "n"
            .Columns("TEHours").FormatInfo = BQNumberFormatInfo
            .Columns("TEHours").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("TEAmount").Header.Caption = "Amount"
            .Columns("TEAmount").Width = 80
            .Columns("TEAmount").Format = "c"
            .Columns("TEAmount").FormatInfo = BQNumberFormatInfo
            .Columns("TEPosted").Header.Caption = "A"
            .Columns("TEPosted").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("TEPosted").Width = 20
            .Columns("TEPosted").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            ' This column shows the percentage the SQL derives as WUD*100-100; it is read-only,
            ' and changes go through the update button or the Amount cell.
            .Columns("WUD").Header.Caption = "WUD %"
            .Columns("WUD").Width = 60
            .Columns("WUD").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("WUD").CellAppearance.BackColor = Color.Cornsilk
        End With


        ' Applies the shared colour scheme to the grid.
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)


    End Sub

    ''' <summary>
    ''' Fills a new DataTable from the SQL on cnGlobal; on failure the error is reported and Nothing
    ''' is returned, which every caller checks before binding.
    ''' </summary>
    Private Function fp_GetDataTable(ByVal SQL As String) As DataTable
        Dim adp As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(SQL, cnGlobal)
        Dim dt As DataTable = New DataTable
        Try
            adp.Fill(dt)
            Return dt
        Catch exp As Exception

            gp_ExceptionHandler(exp, False, True)
        Finally
            adp.Dispose()
            dt.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Both range combos share one layout routine keyed on the view-by mode.
    ''' </summary>
    Private Sub cmbFrom_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFrom.InitializeLayout
        fp_ComboInitializeLayout(sender, e)
    End Sub

    Private Sub cmbTo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTo.InitializeLayout
        fp_ComboInitializeLayout(sender, e)
    End Sub


    ''' <summary>
    ''' Changing the mode reloads both combos with the ids for that mode.
    ''' </summary>
    Private Sub cmbViewBy_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.ValueChanged
        fp_FloodCombos()
    End Sub
    ''' <summary>
    ''' Chooses one of four queries by the view-by text and binds both range combos to the same
    ''' result. Employee and activity lists use the same filter as the grid (status L, this project,
    ''' posted, billable, date range), so only ids present in the grid are offered; group lists show
    ''' groups whose IsInActive is null or not -1.
    ''' </summary>
    Private Sub fp_FloodCombos()
        'Get the designated Table based on Reviewby value and generates corresponding
        'Dataset.
        Dim rs As DataTable
        Dim strSql As String
        Dim strReviewBy As String
        strReviewBy = cmbViewBy.Text
        Select Case strReviewBy
            ' The cases match the text of cmbViewBy against the custom labels, so text that
            ' matches none of them leaves the combos as they were.
            Case gs_Employee_CusLabels(0)
                strSql = "SELECT Distinct(TimeEntry.EmployeeID),Employee.EmpFName, Employee.EmpLName  "
                strSql = strSql & "FROM TimeEntry , Employee "
                strSql = strSql & "WHERE TEBillStatus='L' AND "
                ' Doubling single quotes keeps a project id that contains an apostrophe from
                ' ending the SQL string.
                strSql = strSql & "ProjectID='" & Replace(fs_ProjectID, "'", "''") & "'"
                strSql = strSql & " AND TEPosted=-1 AND TEBill=-1 AND "
                ' SQL needs quoted date literals, while the other provider needs # delimiters.
                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        strSql = strSql & "((TimeEntry.TEDate) BETWEEN '" & strDateFrom & "' And '" & strDateTo & "') "
                    Case Else
                        strSql = strSql & "((TimeEntry.TEDate) BETWEEN #" & strDateFrom & "# And #" & strDateTo & "#) "
                End Select
                strSql = strSql & " AND TimeEntry.EmployeeID = Employee.EmployeeID;"
                rs = fp_GetDataTable(strSql)

                If Not rs Is Nothing Then
                    ' Both combos are bound to the same table, so From and To offer identical
                    ' lists.
                    cmbFrom.DataSource = rs
                    cmbTo.DataSource = rs
                End If
            Case gs_Employee_CusLabels(0) & " Group"
                strSql = "SELECT EmployeeGroup.EGID,EmployeeGroup.EGName From EmployeeGroup WHERE IsInActive IS NULL OR IsInActive<>-1;"

                rs = fp_GetDataTable(strSql)

                If Not rs Is Nothing Then
                    cmbFrom.DataSource = rs
                    cmbTo.DataSource = rs
                End If
            Case gs_ActivityCode_CusLabels(0)
                strSql = "SELECT Distinct(TimeEntry.ActivityID),Activity.ActivityDescription, Activity.ActivityBillable  "
                strSql = strSql & "FROM TimeEntry , Activity "
                strSql = strSql & "WHERE TEBillStatus='L' AND "
                strSql = strSql & "ProjectID='" & Replace(fs_ProjectID, "'", "''") & "'"
                strSql = strSql & " AND TEPosted=-1 AND TEBill=-1 AND "

                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        strSql = strSql & "((TimeEntry.TEDate) BETWEEN '" & strDateFrom & "' And '" & strDateTo & "') "
                    Case Else
                        strSql = strSql & "((TimeEntry.TEDate) BETWEEN #" & strDateFrom & "# And #" & strDateTo & "#) "
                End Select
                strSql = strSql & " AND TimeEntry.ActivityID = Activity.ActivityID;"

                rs = fp_GetDataTable(strSql)

                If Not rs Is Nothing Then
                    'Load the grid
                    cmbFrom.DataSource = rs
                    cmbTo.DataSource = rs
                End If
            Case gs_ActivityCode_CusLabels(0) & " Group"
                strSql = "SELECT ActivityGroup.AGID,ActivityGroup.AGDesc FROM ActivityGroup  WHERE IsInActive IS NULL OR isInactive<>-1 ;"
                rs = fp_GetDataTable(strSql)

                If Not rs Is Nothing Then
                    'Load the grid
                    cmbFrom.DataSource = rs
                    cmbTo.DataSource = rs
                End If
        End Select
        ' Preselects the first row in both combos, so the default range covers a single item.
        If cmbFrom.Rows.Count > 0 Then
            cmbFrom.Rows(0).Selected = True
            cmbTo.Rows(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Sets captions and widths for whichever column set fp_FloodCombos loaded; the column keys
    ''' here must match the SELECT list for the same view-by mode. The id column is widened to the
    ''' combo's own width.
    ''' </summary>
    Private Sub fp_ComboInitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' sender is typed Object, so this property access is late bound.
        sender.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle

        Select Case cmbViewBy.Text
            Case gs_Employee_CusLabels(0)
                With e.Layout.Bands(0)
                    .Columns("EmployeeID").Header.Caption = "ID"
                    .Columns("EmpFName").Header.Caption = "First Name"
                    .Columns("EmpLName").Header.Caption = "Last Name"
                    .Columns("EmployeeID").Width = sender.Width
                    .Columns("EmpFName").Width = 110
                    .Columns("EmpLName").Width = 110
                    e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                End With
            Case gs_Employee_CusLabels(0) & " Group"
                With e.Layout.Bands(0)
                    .Columns("EGID").Header.Caption = "ID"
                    .Columns("EGName").Header.Caption = "Description"
                    .Columns("EGID").Width = sender.Width
                    .Columns("EGName").Width = 200
                    e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                End With
            Case gs_ActivityCode_CusLabels(0)
                With e.Layout.Bands(0)
                    .Columns("ActivityID").Header.Caption = "ID"
                    .Columns("ActivityDescription").Header.Caption = "Description"
                    .Columns("ActivityBillable").Header.Caption = "B"
                    .Columns("ActivityID").Width = sender.Width
                    .Columns("ActivityDescription").Width = 200
                    .Columns("ActivityBillable").Width = 20
                    .Columns("ActivityBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                    e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                End With
            Case gs_ActivityCode_CusLabels(0) & " Group"
                With e.Layout.Bands(0)
                    .Columns("AGID").Header.Caption = "ID"
                    .Columns("AGDesc").Header.Caption = "Description"
                    .Columns("AGID").Width = sender.Width
                    .Columns("AGDesc").Width = 200
                    e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                End With
        End Select

    End Sub

    ''' <summary>
    ''' Saves window placement, grid layout and sort settings to the registry, then releases the
    ''' data objects and clears DefInstance; it runs after FormClosing has already written totals
    ''' back.
    ''' </summary>
    Private Sub frmEditWUD_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' DESCRIPTION: Tidy up after the form is closed
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim strSortOrder As String


        Try


            ' =========================================
            ' save sizing info for next time form opened
            ' =========================================
            ' First check that the window is not minimised
            If Me.WindowState = FormWindowState.Minimized Then
                ' A minimised window is restored first so the saved bounds are those of the normal
                ' window.
                Me.WindowState = FormWindowState.Normal
            End If
            If Not Me.WindowState = FormWindowState.Maximized Then
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                ' State "0" makes the next load restore these bounds; "2", saved below, makes it
                ' open maximised.
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            Else
                If Me.WindowState = FormWindowState.Maximized Then
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
                End If
            End If
            ' Stores the autofit tool state under the key AFC.
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(Me.TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
            GetRegistrySettings.gp_RegistrySetColWidths(Me, gridTE, CShort(gridTE.DisplayLayout.Bands(0).Columns.Count))
            GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridTE)
            GetRegistrySettings.gp_RegistrySetColPos(Me, gridTE, CShort(gridTE.DisplayLayout.Bands(0).Columns.Count))
            'Save the sort order of the grid to the registry
            If gridTE.DisplayLayout.Bands(0).SortedColumns.Count > 0 Then
                If gridTE.DisplayLayout.Bands(0).SortedColumns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending Then
                    strSortOrder = "ASC"
                ElseIf gridTE.DisplayLayout.Bands(0).SortedColumns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending Then
                    strSortOrder = "DESC"
                End If

            Else
                strSortOrder = "ASC"
            End If
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "RECORDSORT", strSortOrder.Trim)


            'Save the Sorted Column to the registry
            'Index for now is 0 because addforms are
            'not used as multiple grid secondaries
            If gridTE.DisplayLayout.Bands(0).SortedColumns.Count > 0 Then
                ' The first sorted column's key is saved as the sort source, and TEDate is used
                ' when nothing is sorted.
                strSortOrder = gridTE.DisplayLayout.Bands(0).SortedColumns(0).Key
            Else
                strSortOrder = "TEDate"
            End If
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "RECORDSOURCE", strSortOrder)
            ' Clears any confirmation message left showing.
            gp_ShowConfirmMessage("", False)
        Catch exp As Exception
            gp_ExceptionHandler(exp, False, True)
        Finally
            ' Runs even after an error so usage tracking ends, the dataset and adapter are
            ' disposed, and the shared instance is cleared.
            Cursor.Current = Cursors.Default
            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.EndUsageTrack(Me.Name)
            End If
            dsTC.Dispose()
            OleDbDataAdapter1.Dispose()
            ' Clearing the shared reference makes the next DefInstance access build a new form.
            frmEditWUD.DefInstance = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Swallows any key that is not a digit, '.', '-', or one of the character codes 8, 37, 39 or
    ''' 9, so only numeric input reaches the rate box.
    ''' </summary>
    Private Sub txtWUDPercentage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWUDPercentage.KeyPress

        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> "." And e.KeyChar <> "-" _
           And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 37 And Asc(e.KeyChar) <> 39 And Asc(e.KeyChar) <> 9 Then
            e.Handled = True
        End If

    End Sub


    ''' <summary>
    ''' Runs before FormClosed: when the net total changed, it copies the current amounts into the
    ''' active row of frmBillRev's grid and into that form's per-row arrays.
    ''' </summary>
    Private Sub frmEditWUD_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim lngCount As Short
        ' Unchanged totals mean no write-up was saved, so frmBillRev is left as it was.
        If fd_Org_NetServiceAmt <> fd_Cur_NetServiceAmt Then
            'Copy to the grid

            frmBillRev.DefInstance.gridBR.EventManager.AllEventsEnabled = False
            ' frmBillRev's grid events are switched off while its cells are set, and the Finally
            ' block switches them back on even if a write fails.
            Try

            ''''''''''''''''''''''''''
            ' Write to the grid
            ''''''''''''''''''''''''''
            With frmBillRev.DefInstance.gridBR.ActiveRow

                ' Writes the service, tax and extra amounts recomputed from the database after the
                ' last update.
                .Cells("ServiceAmt").Value = fd_Cur_ServiceAmt
                .Cells("ServiceTaxAmt").Value = fd_Cur_ServiceTaxAmt
                .Cells("ExtraAmount").Value = fd_Cur_ExtraAmount


                '****************************************************
                '*Code to calculate the tax and total amount
                '* Reference to the common code for calcualting the tax amount stored in the registry
                '* i.e TAX ID 99999

                Dim fi_Und_Unblank As String = "0"
                Dim fi_Und_MainServiceTaxAmt As String = "0"

                ' Reads the project's MainServiceTax percentage, which is applied to service plus
                ' service tax.
                Dim cmdTaxCommon As String = "SELECT MainServiceTax FROM Project WHERE ProjectID = '" & Replace(Me.fs_ProjectID, "'", "''") & "';"
                fi_Und_Unblank = gf_ExecuteQueryScalar(cmdTaxCommon, Nothing)

                ' An empty result is treated as 0; a non-zero percentage gives e.g. (1000 + 80) *
                ' 5 / 100 = 54.
                If (fi_Und_Unblank <> "") Then
                    If (CDbl(fi_Und_Unblank) <> 0) Then
                        fi_Und_MainServiceTaxAmt = CStr((fd_Cur_ServiceAmt + fd_Cur_ServiceTaxAmt) * (CDbl(fi_Und_Unblank) / 100))
                    Else

                        fi_Und_MainServiceTaxAmt = "0"
                    End If
                Else
                    fi_Und_Unblank = "0"
                    fi_Und_MainServiceTaxAmt = "0"
                End If

                ' Stores the main service tax amount, which is 0 when the project has no such
                ' percentage.
                .Cells("MainServiceTaxAmt").Value = CDbl(fi_Und_MainServiceTaxAmt)

                ' Amount next due is service, service tax, main service tax, expenses and both
                ' expense taxes, less retainer and discount, e.g. 1000+80+54+200+0+10-100-44 =
                ' 1200.
                Dim fi_AmountNextDue As Decimal = fd_Cur_ServiceAmt + fd_Cur_ServiceTaxAmt + CDbl(fi_Und_MainServiceTaxAmt) + .Cells("ExpAmt").Value + .Cells("MainExpensetaxAmt").Value + .Cells("ExpTaxAmt").Value - .Cells("Retainer").Value - .Cells("Discount").Value
                .Cells("AmtNextDue").Value = fi_AmountNextDue

                ''''''''''''''''''''''''''
                ' Write to the variable
                ''''''''''''''''''''''''''
                lngCount = Convert.ToInt16(.Cells("row").Text)
                ' The row cell "row" gives the index into frmBillRev's parallel string arrays,
                ' which are kept in step with the grid and flagged with fs_USEDWUD "-1".
                With frmBillRev.DefInstance
                    .fs_ServiceAmt(lngCount) = fd_Cur_ServiceAmt.ToString
                    .fs_ServiceTaxAmt(lngCount) = fd_Cur_ServiceTaxAmt.ToString
                    .fs_MainServiceTaxAmt(lngCount) = fi_Und_MainServiceTaxAmt
                    .fs_AmtNextDue(lngCount) = fi_AmountNextDue.ToString
                    .fs_USEDWUD(lngCount) = "-1"
                    .fs_ExtraAmount(lngCount) = fd_Cur_ExtraAmount.ToString
                End With

            End With

            Finally
                ' Re-enabled in Finally so frmBillRev's grid never stays without events.
                frmBillRev.DefInstance.gridBR.EventManager.AllEventsEnabled = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Applies the range or group filter chosen in the combos.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        subApply()
    End Sub

    ''' <summary>
    ''' Turns the entered percentage or amount into a single WUD multiplier, writes it to every
    ''' selected row, logs each row, reloads the grid and recomputes totals. Percent p gives 1 +
    ''' p/100, e.g. -20 gives 0.8; an amount a over selected hours times rate T gives 1 + a/T, e.g.
    ''' -100 over 500 gives 0.8.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim li_I As Integer
        Dim strSQL As String
        Dim NewWUD As Double = 0
        Dim ll_Count As Integer

        ' A blank entry is treated as 0, which results in a multiplier of 1.
        Dim sRateField As String = IIf((txtWUDPercentage.Text.Trim = ""), "0", txtWUDPercentage.Text.Trim)

        Try

            If optPercent.Checked Then
                If Not IsNumeric(sRateField) Then
                    MessageBox.Show("Write-Up / Write Down % is incorrect", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' Below -100 percent the multiplier would go negative, so such input is rejected
                ' here; the amount path relies on the clamp further down.
                If Convert.ToSingle(sRateField) < -100 Then
                    MessageBox.Show("You cannot Write down more than 100%", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                NewWUD = Convert.ToDouble(sRateField)
            Else
                If Not IsNumeric(sRateField) Then
                    MessageBox.Show("Write-Up / Write Down Amount is incorrect", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                '''''''''''''''''''Amount''''''''''''''''''''
                Dim fi_TotalHrs As Decimal = 0
                Dim noOfRows As Integer
                noOfRows = Me.gridTE.Selected.Rows.Count
                ' Sums hours times bill rate over the selected rows, the base before WUD and tax,
                ' so the amount is spread in proportion to that base.
                For li_I = 0 To noOfRows - 1
                    If Not (Me.gridTE.Selected.Rows(li_I) Is Nothing) Then
                        fi_TotalHrs += Convert.ToDecimal(Me.gridTE.Selected.Rows(li_I).Cells("TEHours").Value) * Convert.ToDecimal(Me.gridTE.Selected.Rows(li_I).Cells("TEBillRate").Value)
                    End If
                Next

                ' With a zero base NewWUD is set to 100, which becomes a multiplier of 2 after the
                ' steps below.
                If (fi_TotalHrs > 0) Then
                    NewWUD = (100 / fi_TotalHrs) * Convert.ToDouble(sRateField)
                Else
                    NewWUD = 100
                End If

            End If


        Catch exp As Exception
            gp_ExceptionHandler(exp, False, True)
            Exit Sub
        End Try

        ' Converts the percentage to a fraction before 1 is added further down.
        NewWUD = NewWUD / 100
        Dim WriteDowns As New System.Text.StringBuilder
        Dim TeDesc_arr() As String
        Dim noOfSelecteRows As Integer
        noOfSelecteRows = Me.gridTE.Selected.Rows.Count
        ' Nothing is updated without a selection; the rate was already validated above.
        If noOfSelecteRows <= 0 Then
            MsgBox("Please select at least one row", MsgBoxStyle.Information, "BillQuick")
            Exit Sub
        End If
        ' Collects a log description and a delimited TEID for each selected row; ReDim Preserve
        ' grows the array one slot at a time.
        For li_I = 0 To noOfSelecteRows - 1
            If Not (Me.gridTE.Selected.Rows(li_I) Is Nothing) Then
                ReDim Preserve TeDesc_arr(li_I)
                With Me.gridTE.Selected
                    TeDesc_arr(li_I) = (.Rows(li_I).Cells("TEDate").Text).Trim & _
                                     ":" & (.Rows(li_I).Cells("EmployeeID").Text).Trim & _
                                     ":" & (.Rows(li_I).Cells("ProjectID").Text).Trim & _
                                     ":" & (.Rows(li_I).Cells("ActivityID").Text).Trim & _
                                     ":" & (.Rows(li_I).Cells("TEHours").Text).Trim
                    If gs_DataProvider = "SQL" Then
                        WriteDowns.Append("'{" & Convert.ToString(.Rows(li_I).Cells("TEID").Value) & "}',")
                    Else
                        WriteDowns.Append("{" & Convert.ToString(.Rows(li_I).Cells("TEID").Value) & "},")
                    End If
                End With
            End If
        Next

        If WriteDowns.Length > 0 Then
            ' Strips the trailing comma left by the last appended id.
            WriteDowns = WriteDowns.Remove(WriteDowns.Length - 1, 1)
            Dim strNow As String
            If gs_DataProvider.ToUpper = "SQL" Then
                strNow = "'" & MakeUSDATE(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "'"
            Else
                strNow = "#" & MakeUSDATE(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#"
            End If

            ' Adds 1 to turn the fractional change into the stored multiplier, e.g. -0.2 becomes
            ' 0.8.
            NewWUD += 1

            ' A write-down larger than the selected base would give a negative multiplier; it is
            ' clamped to 0 so the amount becomes zero.
            If NewWUD < 0 Then
                NewWUD = 0
            End If

            ' One statement updates all selected rows with the same multiplier and timestamp.
            strSQL = "UPDATE TimeEntry SET WUD=" & NewWUD.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", LastUpdated=" & strNow & " WHERE TEID IN (" & WriteDowns.ToString & ")"
            gf_ExecuteQuery(strSQL, Nothing)
            ' One log record is written per updated row, using the descriptions collected above.
            For ll_Count = 0 To TeDesc_arr.GetUpperBound(0)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & _
                                                    "Time Entry " & "~" & Chr(246) & "~" & _
                                                    "Modify~" & Chr(246) & "~" & TeDesc_arr(ll_Count))
            Next
            ' The reload shows the whole table, so the filter is re-applied when one was active
            ' before.
            subRefreshGrid()
            If blnFilApplied Then subApply()

            gp_ShowConfirmMessage("Data Updated Successfully!", True)
            Dim I As Integer
            For I = 0 To gridTE.Rows.Count - 1
                ' Re-selects rows whose TEID text occurs within the id list, so the user can apply
                ' another change to the same rows.
                If (WriteDowns.ToString.IndexOf(gridTE.Rows(I).Cells("TEID").Text) >= 0) Then

                    gridTE.Rows(I).Selected = True
                End If
            Next
        End If
        ' Totals are re-read from the database so the label and the values written back on closing
        ' match the saved rows.
        fd_Cur_ServiceAmt = Convert.ToDouble(funGetServiceAmt())
        fd_Cur_ServiceTaxAmt = Convert.ToDouble(funGetServiceTaxAmt())
        fd_Cur_NetServiceAmt = fd_Cur_ServiceAmt + fd_Cur_ServiceTaxAmt
        lblCurrentNetServiceAmt.Text = FormatCurrency(CStr(fd_Cur_NetServiceAmt), DecimalPlaces)
        fd_Cur_ExtraAmount = CDec(Convert.ToDouble(funGetExtraAmt()))

    End Sub

#Region "Setup Apply Filter"
    ''' <summary>
    ''' Filters the grid with a DataView over "dataTE": a From to To range on employee or activity
    ''' id, or membership in the groups between the chosen group ids. blnFilApplied is set first so
    ''' later updates re-apply the filter.
    ''' </summary>
    Private Sub subApply()
        blnFilApplied = True
        Dim dv As New DataView  'Finally the Dataview to hold the data
        Dim dtEmp As DataTable
        Dim strSql As String
        Dim dr As DataRow


        Dim resultIDs As String
        'Initialise
        Dim dtAct As DataTable
        Dim strSqlAct As String
        Dim drAct As DataRow   'Rowposition

        Dim resultActCodeIDs As String

        Try
            'Fetch the From column and display
            Select Case cmbViewBy.Text
                Case gs_Employee_CusLabels(0)

                    dv.Table = dsTC.Tables("dataTE")
                    ' The range is made inclusive whichever way round the user picked it, e.g.
                    ' From E10 and To E02 gives EmployeeID <= 'E10' AND >= 'E02'.
                    If cmbTo.Text > cmbFrom.Text Then
                        dv.RowFilter = "EmployeeID >='" & cmbFrom.Text & "'" & " AND EmployeeID <='" & cmbTo.Text & "'"
                    Else
                        dv.RowFilter = "EmployeeID <='" & cmbFrom.Text & "'" & " AND EmployeeID >='" & cmbTo.Text & "'"
                    End If

                    'Fetch the To column and display
                    With dv
                        .Sort = "EmployeeID"
                        .RowStateFilter = DataViewRowState.CurrentRows
                    End With
                    gridTE.DataSource = dv
                Case gs_Employee_CusLabels(0) & " Group"
                    ' Lists the employees belonging to any group whose EGID lies in the range;
                    ' GROUP BY with MAX returns one row per employee.
                    strSql = "SELECT MAX(EmployeeGroupDetail.EmployeeID) "
                    strSql = strSql & " FROM EmployeeGroup INNER JOIN EmployeeGroupDetail ON EmployeeGroup.EGID=EmployeeGroupDetail.EGID"

                    strSql = strSql & "  WHERE (((EmployeeGroup.EGID) Between '" & Replace(cmbFrom.Text, "'", "''") & "' And '" & Replace(cmbTo.Text, "'", "''") & "'))GROUP BY EmployeeGroupDetail.EmployeeID;"

                    dtEmp = fp_GetDataTable(strSql)
                    If Not dtEmp Is Nothing Then

                        resultIDs = ""

                        ' Builds ids joined by "','" and removes the trailing three characters, so
                        ' the outer quotes complete a list like 'a','b'.
                        For Each dr In dtEmp.Rows
                            resultIDs += dr(0) & "','"
                        Next
                        If resultIDs <> "" Then resultIDs = resultIDs.Remove(resultIDs.Length - 3, 3)

                        With dv
                            .Table = dsTC.Tables("dataTE")

                            .RowFilter = "EmployeeID IN ('" & resultIDs & "')"
                            .Sort = "EmployeeID"
                            .RowStateFilter = DataViewRowState.CurrentRows
                        End With
                        gridTE.DataSource = dv
                    End If

                ' Same inclusive range logic as the employee case, applied to ActivityID.
                Case gs_ActivityCode_CusLabels(0)

                    dv.Table = dsTC.Tables("dataTE")

                    If cmbTo.Text > cmbFrom.Text Then
                        dv.RowFilter = "ActivityID >='" & cmbFrom.Text & "'" & " AND ActivityID <='" & cmbTo.Text & "'"
                    Else
                        dv.RowFilter = "ActivityID <='" & cmbFrom.Text & "'" & " AND ActivityID >='" & cmbTo.Text & "'"
                    End If

                    'Fetch the To column and display
                    With dv
                        .Sort = "ActivityID"
                        .RowStateFilter = DataViewRowState.CurrentRows
                    End With
                    gridTE.DataSource = dv
                Case gs_ActivityCode_CusLabels(0) & " Group"
                    ' Lists the activities in any group whose AGID lies in the range, one row per
                    ' activity.
                    strSqlAct = "SELECT MAX(ActivityGroupDetail.ActivityID) "
                    strSqlAct = strSqlAct & " FROM ActivityGroup INNER JOIN ActivityGroupDetail ON ActivityGroup.AGID=ActivityGroupDetail.AGID"

                    strSqlAct = strSqlAct & "  WHERE (((ActivityGroup.AGID) BETWEEN '" & Replace(cmbFrom.Text, "'", "''") & "' AND '" & Replace(cmbTo.Text, "'", "''") & "'))GROUP BY ActivityGroupDetail.ActivityID;"

                    dtAct = fp_GetDataTable(strSqlAct)
                    If Not dtAct Is Nothing Then

                        resultActCodeIDs = ""
                        ' Builds the activity id list in the same quoted form as the employee
                        ' group case.
                        For Each drAct In dtAct.Rows
                            resultActCodeIDs += drAct(0) & "','"
                        Next
                        If resultActCodeIDs <> "" Then resultActCodeIDs = resultActCodeIDs.Remove(resultActCodeIDs.Length - 3, 3)

                        With dv
                            .Table = dsTC.Tables("dataTE")

                            .RowFilter = "ActivityID IN ('" & resultActCodeIDs & "')"
                            .Sort = "ActivityID"
                            .RowStateFilter = DataViewRowState.CurrentRows
                        End With
                        gridTE.DataSource = dv
                    End If
            End Select

        Catch exp As Exception
            ' Filter errors are reported and the grid keeps its previous binding.
            gp_ExceptionHandler(exp, False, True)
        Finally

        End Try

    End Sub

#End Region
    'Refresh the grid
    Private Sub subRefreshGrid()
        ' Reloads "dataTE" for the project and date range. TEAmount is rate times hours times WUD
        ' plus tax on that, e.g. 100 * 2 * 1.1 with 10 percent tax gives 220 + 22 = 242, and WUD
        ' is shown as a percentage, e.g. 1.1 becomes 10.
        Dim strSelect As String
        strSelect = "SELECT TEID, TEDate , ProjectID, EmployeeID, ActivityID, TEHours,  "
        strSelect = strSelect & " TEDescription, TEBillRate, TEBillStatus, TEPosted, LastUpdated,  "
        strSelect = strSelect & "((TEBillRate*TEHours*WUD )+"
        strSelect = strSelect & "(TimeEntry.WUD*TimeEntry.TEHours*TimeEntry.TEBillRate*((((TimeEntry.tetax1)+ "
        strSelect = strSelect & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100))) ) AS TEAmount"
        strSelect = strSelect & ",WUD*100-100 as WUD "
        strSelect = strSelect & " FROM TimeEntry "

        ' Same row filter as the combos and total functions: locked status, this project, posted,
        ' billable, within the dates.
        strSelect = strSelect & "WHERE TEBillStatus='L' AND "
        strSelect = strSelect & "ProjectID='" & Replace(fs_ProjectID, "'", "''") & "'"
        strSelect = strSelect & " AND TEPosted=-1 AND TEBill=-1 AND "
        Select Case UCase(gs_DataProvider)
            Case "SQL"
                strSelect = strSelect & "((TimeEntry.TEDate) BETWEEN '" & strDateFrom & "' AND '" & strDateTo & "');"
            Case Else
                strSelect = strSelect & "((TimeEntry.TEDate) BETWEEN #" & strDateFrom & "# AND #" & strDateTo & "#);"
        End Select
        ' The adapter reuses cmdSelectTC on the global connection; the existing table is cleared
        ' first because Fill appends rows to a table that already exists.
        With OleDbDataAdapter1
            .SelectCommand = cmdSelectTC
            .SelectCommand.Connection = cnGlobal
            .SelectCommand.CommandText = strSelect
            .SelectCommand.CommandType = CommandType.Text
            'Clean
            If Not dsTC.Tables("dataTE") Is Nothing Then dsTC.Tables("dataTE").Clear()
            'Assign 1
            .Fill(dsTC, "dataTE")
        End With
        'Assign 2
        gridTE.DataSource = dsTC.Tables("dataTE")


    End Sub
    ''' <summary>
    ''' Sums WUD times hours times bill rate for the extra-work rows (TEXtraWork = -1) in the same
    ''' range, without tax.
    ''' </summary>
    Private Function funGetExtraAmt() As Object
        Dim strSql As String
        Dim strResult As String
        strSql = "SELECT SUM(TimeEntry.WUD*TimeEntry.TEHours*TimeEntry.TEBillRate) "   'time entry 
        strSql = strSql & "AS ExtraAmt FROM TimeEntry "


        ' Both branches add the same text; only the date clause below differs by provider.
        Select Case UCase(gs_DataProvider)
            Case "SQL"
                strSql = strSql & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
            Case Else
                strSql = strSql & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
        End Select

        Select Case UCase(gs_DataProvider)
            Case "SQL"
                strSql = strSql & "((TimeEntry.TEDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
            Case Else
                strSql = strSql & "((TimeEntry.TEDate) Between #" & strDateFrom & "# And #" & strDateTo & "#) AND "
        End Select
        strSql = strSql & " (TimeEntry.ProjectID = '" & Replace(fs_ProjectID, "'", "''") & "') "
        strSql = strSql & "AND ((TimeEntry.TEPosted)=-1)) AND (TEXtraWork = -1); "


        ' A null sum comes back empty and is replaced by "0" so callers can convert it to a
        ' number.
        strResult = gf_ExecuteQueryScalar(strSql, Nothing)
        If (strResult = "") Then strResult = "0"
        funGetExtraAmt = strResult

    End Function
    ''' <summary>
    ''' Sums WUD times hours times bill rate over the same rows as the grid, without tax; this is
    ''' the service amount shown and written back.
    ''' </summary>
    Private Function funGetServiceAmt() As String
        Dim strSql As String
        Dim strResult As String
        strSql = "SELECT SUM(TimeEntry.WUD*TimeEntry.TEHours*TimeEntry.TEBillRate) "   'time entry 
        strSql = strSql & "AS ServiceAmt FROM TimeEntry "


        Select Case UCase(gs_DataProvider)
            Case "SQL"
                strSql = strSql & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
            Case Else
                strSql = strSql & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
        End Select

        Select Case UCase(gs_DataProvider)
            Case "SQL"
                strSql = strSql & "((TimeEntry.TEDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
            Case Else
                strSql = strSql & "((TimeEntry.TEDate) Between #" & strDateFrom & "# And #" & strDateTo & "#) AND "
        End Select
        strSql = strSql & " (TimeEntry.ProjectID = '" & Replace(fs_ProjectID, "'", "''") & "') "
        strSql = strSql & "AND ((TimeEntry.TEPosted)=-1)); "


        ' No matching rows give an empty result, which becomes "0".
        strResult = gf_ExecuteQueryScalar(strSql, Nothing)
        If (strResult = "") Then strResult = "0"
        funGetServiceAmt = strResult
    End Function

    ''' <summary>
    ''' Sums the tax part only, i.e. each row's amount times its three tax percentages over 100,
    ''' e.g. 220 with 10 percent gives 22.
    ''' </summary>
    Private Function funGetServiceTaxAmt() As String
        Dim strSql As String
        Dim strResult As String
        strSql = "SELECT SUM(TimeEntry.WUD*TimeEntry.TEHours*TimeEntry.TEBillRate*((((TimeEntry.tetax1)+ "    'time entry 
        strSql = strSql & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100))) AS AmtBillable FROM TimeEntry "


        Select Case UCase(gs_DataProvider)
            Case "SQL"
                strSql = strSql & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
            Case Else
                strSql = strSql & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
        End Select

        Select Case UCase(gs_DataProvider)
            Case "SQL"
                strSql = strSql & "((TimeEntry.TEDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
            Case Else
                strSql = strSql & "((TimeEntry.TEDate) Between #" & strDateFrom & "# And #" & strDateTo & "#) AND "
        End Select
        strSql = strSql & " (TimeEntry.ProjectID = '" & Replace(fs_ProjectID, "'", "''") & "') "
        strSql = strSql & "AND ((TimeEntry.TEPosted)=-1)); "


        ' An empty result becomes "0", so adding this to the service amount always gives a number.
        strResult = gf_ExecuteQueryScalar(strSql, Nothing)
        If (strResult = "") Then strResult = "0"
        funGetServiceTaxAmt = strResult
    End Function
End Class
