' Shows the time entry rows behind one billing line in gridTD, bound to the "TimeEntry" table of
' f_dsTimeEntry, and keeps the totals in the active row of frmBillRev's gridBR in step with them.
' A single shared form is reached through DefInstance: it is built on first use and cleared when
' the form closes. InitializeForm restores the window geometry saved in the "BQ90" registry
' section under the form's name, then fills the dataset and binds the grid. The close handler
' writes the geometry and grid layout back and commits pending edits. fp_BillRevModTot adds or
' removes one entry's amounts in gridBR, so it needs a row to be active in gridBR and, when no
' DataRow is passed, in gridTD.
Option Strict Off
Option Explicit On

Imports BQCompanyWiz90
Imports C1.Win.C1Spell
Imports CrystalDecisions
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Security.Principal
Imports Microsoft.Win32
Imports DBI = BQInstrument90.BQInstrument
Imports Infragistics.Win.UltraWinToolbars
Imports BQInitialSetupWizard90
Imports Infragistics.Win.UltraWinEditors


Partial Public Class frmMITD
	Inherits System.Windows.Forms.Form


#Region "Global Declarations"
#End Region

	''' <summary>
	''' Returns the shared form and builds a new one when none exists or the last one was disposed.
	''' m_InitializingDefInstance is True only while the constructor runs. Assigning Nothing, as the
	''' close handler does, makes the next Get build a fresh form.
	''' </summary>
	Public Shared Property DefInstance() As frmMITD
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMITD()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmMITD)
			m_vb6FormDefInstance = Value
		End Set
	End Property


#Region "Commands"

    ''' <summary>
    ''' Opens help topic 222 for this form. Any error goes to gp_ErrHandler with this procedure's
    ''' name.
    ''' </summary>
    Private Sub cmdHelp_Click()
        On Error GoTo L0
        gp_ShowHelp(222, Me)
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, Err.Description, ("frmMITD_cmdhelp_Click"), False, True)
    End Sub

    ''' <summary>
    ''' Marks every row that is not yet excluded: it clears MarkPaid, sets TEBillStatus to "N" and
    ''' sets Exclude to -1, which is True in VB. Rows that are already excluded are skipped. The
    ''' kXAll button stays disabled while the loop runs, and Finally turns it back on on every path.
    ''' </summary>
    Private Sub cmdXAll_Click()
        Dim i As Integer
        Try
            Cursor.Current = Cursors.WaitCursor
            TB.Tools.Item("kXAll").SharedProps.Enabled = False
            For i = 0 To gridTD.Rows.Count - 1
                ' The writes below go through ActiveRow, so each row in turn is made the active
                ' row.
                gridTD.ActiveRow = gridTD.Rows(i)
                If gridTD.ActiveRow.Cells("Exclude").Value = False Then
                    ' AfterCellUpdate events are off only while MarkPaid and TEBillStatus are written.
                    ' They come back on before Exclude is set, so only that write can reach the
                    ' grid's AfterCellUpdate handling.
                    gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)
                    gridTD.ActiveRow.Cells("MarkPaid").Value = 0
                    gridTD.ActiveRow.Cells("TEBillStatus").Value = "N"
                    gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
                    gridTD.ActiveRow.Cells("Exclude").Value = -1
                End If
            Next
        Catch excep As Exception
            ' If an exception came between disabling and re-enabling AfterCellUpdate, the grid
            ' would stay without those events, so they are switched back on here before the error
            ' is reported.
            gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
            gp_ExceptionHandler(excep, False, True)
        Finally
            TB.Tools.Item("kXAll").SharedProps.Enabled = True
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Previews the project time report for the active row's project. Only entries with
    ''' TEBillStatus 'L' are included, and only those whose TEDate lies between frmBillRev's
    ''' dateFrom and dateTo, both ends inclusive. Nothing happens when the grid has no rows.
    ''' </summary>
    Private Sub cmdPrintTD_Click()
        On Error GoTo L0
        If gridTD.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim es_Query As String
        Dim es_FromDate As String
        Dim es_ToDate As String
        Dim saCRptFormulaName() As String
        Dim saCrptFormula() As String
        Dim esRptFullPath As String
        Dim esReport As String

        esReport = "TimeExpense\Project Time Records.rpt"
        If esReport = "" Then GoTo L2

        esRptFullPath = gs_ReportDir & esReport
        es_FromDate = frmBillRev.DefInstance.dateFrom.Value
        ' Each date becomes year, month and day separated by commas, which is the argument list
        ' that the Date() function in the selection formula takes.
        es_FromDate = Format(CDate(es_FromDate), "yyyy,MM,dd")
        es_ToDate = frmBillRev.DefInstance.dateTo.Value
        es_ToDate = Format(CDate(es_ToDate), "yyyy,MM,dd")
        ' Single quotes in ProjectID are doubled so the value stays inside the quoted literal;
        ' AB'C becomes 'AB''C'.
        es_Query = "{Project.ProjectID} = '" & Replace(Trim(gridTD.ActiveRow.Cells("ProjectID").Text), "'", "''") & "'"
        es_Query = es_Query & " and {TimeEntry.TEBillStatus} = 'L' "
        es_Query = es_Query & "and ({TimeEntry.TEDate}IN Date(" & es_FromDate & ") to Date(" & es_ToDate & "))"
        ' Both formula arrays are passed to gp_PrintReport with a single empty element each.
        ReDim saCRptFormulaName(0)
        ReDim saCrptFormula(0)
        Me.Cursor = Cursors.WaitCursor
        Call gp_PrintReport("PV", esRptFullPath, es_Query, 0, saCRptFormulaName, saCrptFormula, "", False, "", False)
        Me.Cursor = Cursors.Default
        Exit Sub
' Resume L1 clears the error state before the warning is shown, and the cursor is restored after
' the message box closes.
L0:
        Dim ls_msg As String
        ls_msg = "An unknown Error occured while opening the data file in frmMITD_fp_Print_errhandler Procedure." & vbCrLf
        ls_msg = ls_msg & " Please contact software vendor.  Error Num: "
        ls_msg = ls_msg & " " & vbCrLf
        Resume L1
L1:
2022:
        MessageBox.Show(ls_msg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Me.Cursor = Cursors.Default
        Exit Sub
L2:
        Me.Cursor = Cursors.Default
    End Sub


#End Region

#Region "Form"
	''' <summary>
	''' Form security is applied first. The saved bounds are used unless the stored State is "2", in
	''' which case the window is maximized; if no value is stored, the defaults are Top 0, Height
	''' 324, Width 576 and Left 0. Errors are reported through gp_ExceptionHandler, and the cursor
	''' is reset on every path.
	''' </summary>
	Public Sub InitializeForm()
		'Form Security Procedure
        fp_SetSecurity()

        Try
            fi_datachange = 0
            Cursor.Current = Cursors.WaitCursor
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.Top = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"))
                Me.Height = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "324"))
                Me.Width = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "576"))
                Me.Left = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"))
            Else
                Me.WindowState = FormWindowState.Maximized
            End If
            ' The caption is the first TimeEntry custom label followed by " Details".
            Me.Text = gs_TimeEntry_CusLabels(0) & " Details"

			System.Windows.Forms.Application.DoEvents()
			System.Windows.Forms.Application.DoEvents()


            'Open the TimeEntry table data into the dataset.
            fb_formIsLoading = True

            fp_PopulateGrid()
            ' The grid is bound to the table only after fp_PopulateGrid has run.
            gridTD.DataSource = f_dsTimeEntry.Tables("TimeEntry")
            System.Windows.Forms.Application.DoEvents()

            gridTD.Refresh()
            fb_formIsLoading = False

        Catch lex_generic As Exception
            gp_ExceptionHandler(lex_generic, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Saves the column widths, row height and column positions for every band-0 column, the window
    ''' geometry, the toolbar dock position and the four auto-fit and best-fit toggles. It then
    ''' commits grid edits, ends usage tracking and clears DefInstance. Errors go to gp_ErrHandler.
    ''' </summary>
    Private Sub frmMITD_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error GoTo L0
        Application.DoEvents()
        ' A minimized window is restored first, so the Normal branch below saves its restored
        ' bounds with State "0" instead of minimized ones.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        'Position and size form 
        Call GetRegistrySettings.gp_RegistrySetColWidths(Me, gridTD, gridTD.DisplayLayout.Bands(0).Columns.Count - 1)
        Call GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridTD)
        Call GetRegistrySettings.gp_RegistrySetColPos(Me, gridTD, gridTD.DisplayLayout.Bands(0).Columns.Count - 1)
        If Me.WindowState = FormWindowState.Normal Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", CStr(Me.Top))
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", CStr(Me.Height))
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", CStr(Me.Width))
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", CStr(Me.Left))
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", CStr(TB.Toolbars(0).DockedPosition))
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CBool(CType(TB.Tools("kAutoFit"), StateButtonTool).Checked))
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC2", CBool(CType(TB.Tools("kAutoFit2"), StateButtonTool).Checked))
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "BF", CBool(CType(TB.Tools("kBestFit"), StateButtonTool).Checked))
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "BF2", CBool(CType(TB.Tools("kBestFit2"), StateButtonTool).Checked))
        If fi_datachange = True Then
            gridTD.UpdateData()
        End If
        ' For the FRMBILLREV and FRMMANINV detail types, pending cell edits are pushed into the
        ' table and AcceptChanges marks every row Unchanged, so later change tracking on the table
        ' starts from these values.
        Select Case gs_DetailType
            Case "FRMBILLREV"
                gridTD.UpdateData()
                f_dsTimeEntry.Tables("TimeEntry").AcceptChanges()
            Case "FRMMANINV"
                gridTD.UpdateData()
                f_dsTimeEntry.Tables("TimeEntry").AcceptChanges()
        End Select
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        ' With the shared reference cleared, the next use of DefInstance builds a new form.
        DefInstance = Nothing
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, Err.Description, ("frmMITD_Form_Unload"), False, True)
        Cursor.Current = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Adds the entry's amounts to the active gridBR row when bAddData is True and subtracts them
    ''' otherwise. The entry is read from dtRow when one is given, and from gridTD's active row when
    ''' it is not. The base is TEBillRate × TEHours × WUD, with WUD applied only when it is not
    ''' null. The net is the base × (1 + (TETax1 + TETax2 + TETax3) / 100). Example: rate 100, 2
    ''' hours, WUD 1 and taxes 10, 5 and 0 give a base of 200, a net of 230 and a difference of 30.
    ''' The extra amount equals the base only when TEXtraWork is -1.
    ''' </summary>
    Private Sub fp_BillRevModTot(ByVal bAddData As Boolean, Optional ByVal dtRow As DataRow = Nothing, Optional ByVal pUpdateWUD As Boolean = True)
        Dim li_WUD As Double
        Dim ldblNetServiceAmt As Double
        Dim ldblNetServiceAmt1 As Double
        Dim ldblNetServiceTaxAmt As Double
        Dim ldblRevHrs As Double
        Dim ldblServiceAmt As Double
        Dim ldblServiceTaxAmt As Double
        Dim ldecExtraAmount As Decimal
        Dim ldecExtraCurrency As Decimal
        Dim ldblTax1 As Double = 0
        Dim ldblTax2 As Double = 0
        Dim ldblTax3 As Double = 0
        Dim ldblMainServiceTaxAmt As Double
        Dim ldblMainServiceTaxRate As Double
        Dim lsv_msg As String
        Dim lsv_query As String


        Dim ldblBaseAmount As Double
        Dim ldblDifferenceAmount As Double
        Dim lsContractType As String
        Dim lsBillSched As Object

        If dtRow Is Nothing Then
            If Not IsDBNull(gridTD.ActiveRow.Cells("TETax1").Value) Then
                ldblTax1 = gridTD.ActiveRow.Cells("TETax1").Value
            End If
            If Not IsDBNull(gridTD.ActiveRow.Cells("TETax2").Value) Then
                ldblTax2 = gridTD.ActiveRow.Cells("TETax2").Value
            End If
            If Not IsDBNull(gridTD.ActiveRow.Cells("TETax3").Value) Then
                ldblTax3 = gridTD.ActiveRow.Cells("TETax3").Value
            End If
            If Not IsDBNull(gridTD.ActiveRow.Cells("TEHours").Value) Then
                li_WUD = gridTD.ActiveRow.Cells("TEHours").Value
            End If

            ldblNetServiceTaxAmt = (CDbl(gridTD.ActiveRow.Cells("TEBillRate").Value) * li_WUD) * (1 + ((ldblTax1 + ldblTax2 + ldblTax3) / 100))
            ldblBaseAmount = CDbl(gridTD.ActiveRow.Cells("TEBillRate").Value) * li_WUD
            If Not IsDBNull(gridTD.ActiveRow.Cells("WUD").Value) Then
                ldblNetServiceTaxAmt = (ldblNetServiceTaxAmt * gridTD.ActiveRow.Cells("WUD").Value)
                ldblBaseAmount = ldblBaseAmount * gridTD.ActiveRow.Cells("WUD").Value
            End If
            If gridTD.ActiveRow.Cells("TEXtraWork").Value = -1 Then
                ldecExtraAmount = ldblBaseAmount
            Else
                ldecExtraAmount = 0
            End If

        Else
            If Not IsDBNull(dtRow("TETax1")) Then
                ldblTax1 = dtRow("TETax1")
            End If
            If Not IsDBNull(dtRow("TETax2")) Then
                ldblTax2 = dtRow("TETax2")
            End If
            If Not IsDBNull(dtRow("TETax3")) Then
                ldblTax3 = dtRow("TETax3")
            End If
            If Not IsDBNull(dtRow("TEHours")) Then
                li_WUD = dtRow("TEHours")
            End If

            ldblNetServiceTaxAmt = (CDbl(dtRow("TEBillRate")) * li_WUD) * (1 + ((ldblTax1 + ldblTax2 + ldblTax3) / 100))
            ldblBaseAmount = CDbl(dtRow("TEBillRate")) * li_WUD
            ' As in the grid branch, the extra amount is taken after WUD scaling.
            If Not IsDBNull(dtRow("WUD")) Then
                ldblNetServiceTaxAmt = (ldblNetServiceTaxAmt * dtRow("WUD"))
                ldblBaseAmount = ldblBaseAmount * dtRow("WUD")
            End If
            If dtRow("TEXtraWork") = -1 Then
                ldecExtraAmount = ldblBaseAmount
            Else
                ldecExtraAmount = 0
            End If
        End If
		
		ldblDifferenceAmount = ldblNetServiceTaxAmt - ldblBaseAmount
		' A tax difference smaller than 0.01 in either direction is set to 0, so leftover rounding
		' in the double arithmetic does not move ServiceTaxAmt.
		If System.Math.Abs(ldblDifferenceAmount) < 0.01 Then ldblDifferenceAmount = 0

        ' The gridBR cells are read as text and converted to numbers implicitly, which Option
        ' Strict Off allows.
        lsContractType = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ContractType").Text.Trim & ""
        ldblNetServiceAmt = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtNextDue").Text
        ldblNetServiceAmt1 = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtBillable").Text
        ldblRevHrs = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Hrs").Text
        ldblServiceAmt = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ServiceAmt").Text
        ldblServiceTaxAmt = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ServiceTaxAmt").Text
        ldecExtraCurrency = CDbl(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExtraAmount").Text)
        ldblMainServiceTaxAmt = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("MainServiceTaxAmt").Text

		' Looks up the project's MainServiceTax rate, treating an empty result as 0. A nonzero
		' rate is then turned into an amount: net × rate / 100, so a net of 230 at rate 2 gives
		' 4.6.
		If IsNothing(dtRow) Then
            lsv_query = "SELECT MainServiceTax FROM Project" & " Where ProjectID='" & Replace(gridTD.ActiveRow.Cells("ProjectID").Value & "", "'", "''") & ""
            lsv_query = lsv_query & "'"
		Else
            lsv_query = "SELECT MainServiceTax FROM Project" & " Where ProjectID='" & Replace(dtRow("ProjectID") & "", "'", "''") & ""
            lsv_query = lsv_query & "'"
		End If
		
		lsv_msg = gf_ExecuteQueryScalar(lsv_query, Nothing)
		
		If lsv_msg <> "" Then
			ldblMainServiceTaxRate = gf_ExecuteQueryScalar(lsv_query, Nothing)
		Else
			ldblMainServiceTaxRate = 0
		End If
		'18 Aug 2015  service tax change
		If ldblMainServiceTaxRate <> 0 Then
			ldblMainServiceTaxRate = ldblNetServiceTaxAmt * ldblMainServiceTaxRate / 100
		End If
		'18 Aug 2015  service tax change  end

        lsContractType = lsContractType.ToUpper.Trim
        lsBillSched = frmBillRev.DefInstance.gridBR.ActiveRow.Cells("BillSched").Text
        ' gridBR changes only when the contract type is not blank. IsOutsideUpdate is True across
        ' these writes and goes back to False at L0, including when BillSched jumps there.
        If lsContractType <> "" Then
            'If a reversal
            frmBillRev.DefInstance.IsOutsideUpdate = True
            If bAddData = False Then
                ' Removing an entry subtracts the net from AmtBillable and the hours from Hrs.
                ' ServiceAmt, ServiceTaxAmt and MainServiceTaxAmt are adjusted only when the
                ' BillSched text is not "True". ExtraAmount changes only for extra-work entries.
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtBillable").Value = CStr(ldblNetServiceAmt1 - ldblNetServiceTaxAmt)
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Hrs").Value = CStr(ldblRevHrs - li_WUD)
                If lsBillSched <> "True" Then
                    '18 Aug 2015 Service tax change
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ServiceAmt").Value = CStr(ldblServiceAmt - ldblBaseAmount)
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ServiceTaxAmt").Value = CStr(ldblServiceTaxAmt - ldblDifferenceAmount)
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("MainServiceTaxAmt").Value = CStr(ldblMainServiceTaxAmt - ldblMainServiceTaxRate)
                End If

                If ldecExtraAmount <> 0 Then
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExtraAmount").Value = CStr(ldecExtraCurrency - ldecExtraAmount)
                End If
                'Increment
            Else


                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtBillable").Value = CStr(ldblNetServiceAmt1 + ldblNetServiceTaxAmt)
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Hrs").Value = CStr(ldblRevHrs + li_WUD)
                If lsBillSched <> "True" Then
                    '18 Aug 2015 Service tax change
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ServiceAmt").Value = CStr(ldblServiceAmt + ldblBaseAmount)
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ServiceTaxAmt").Value = CStr(ldblServiceTaxAmt + ldblDifferenceAmount)
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("MainServiceTaxAmt").Value = CStr(ldblMainServiceTaxAmt + ldblMainServiceTaxRate)
                End If

                If ldecExtraAmount <> 0 Then
                    frmBillRev.DefInstance.gridBR.ActiveRow.Cells("ExtraAmount").Value = CStr(ldecExtraCurrency + ldecExtraAmount)
                End If
            End If
            ' A blank BillSched falls through to the AmtNextDue step. A BillSched that converts to
            ' True skips that step and goes straight to L0.
            If lsBillSched = "" Then
            ElseIf lsBillSched Then
                GoTo L0
            End If
            ' AmtNextDue is recalculated only for contract types other than RECURRING and
            ' RECURRING WITH CAP. The new value is the old value ± (net + main service tax
            ' amount); for example, 1000 + 230 + 4.6 gives 1234.6 when adding. It is also stored
            ' in fs_AmtNextDue under the row's "Row" cell and shown in lblCurrentNetServiceAmt
            ' using [Global].DecimalPlaces.
            If lsContractType <> "RECURRING" AndAlso lsContractType <> "RECURRING WITH CAP" Then
		Dim llAmtNextDue As Double
			If bAddData = False Then
                llAmtNextDue = ldblNetServiceAmt - ldblNetServiceTaxAmt - ldblMainServiceTaxRate
            Else
                llAmtNextDue = ldblNetServiceAmt + ldblNetServiceTaxAmt + ldblMainServiceTaxRate
            End If
                frmBillRev.DefInstance.gridBR.ActiveRow.Cells("AmtNextDue").Value = llAmtNextDue
                frmBillRev.DefInstance.fs_AmtNextDue(frmBillRev.DefInstance.gridBR.ActiveRow.Cells("Row").Value) = llAmtNextDue.ToString
                lblCurrentNetServiceAmt.Text = FormatCurrency(llAmtNextDue, [Global].DecimalPlaces).ToString
                If bAddData = False Then
                    lblCurrentHrs.Text = ldblRevHrs - li_WUD
                Else
                    lblCurrentHrs.Text = ldblRevHrs + li_WUD
                End If
            End If
L0:
            frmBillRev.DefInstance.IsOutsideUpdate = False
        End If
        ' This call runs even when the contract type is blank. The base amount is negated when
        ' adding and passed as positive when removing, and pUpdateWUD is passed on unchanged.
        If bAddData = True Then
            frmBillRev.DefInstance.subUpdateWUDFromMITD(-1 * ldblBaseAmount, pUpdateWUD)
        Else
            frmBillRev.DefInstance.subUpdateWUDFromMITD(ldblBaseAmount, pUpdateWUD)

        End If
    End Sub


End Class
