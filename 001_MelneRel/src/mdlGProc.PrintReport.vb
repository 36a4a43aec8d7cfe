' Loads a Crystal Reports file, checks it against the user's report permissions and the connected
' database's table list, fills its formula fields and record selection, then prints, previews,
' e-mails or exports it to PDF. One sub does this in a fixed order: resolve the path, check
' permission, check table compatibility, log on to the database, choose the printer, apply caller
' formulas, apply program-default formulas, set the selection formula, produce output, and finally
' add an entry to the recent-report list. It reads many module-level globals and writes several
' ByRef arguments back to the caller. Errors mostly jump to bad_rpt, but some stretches run under
' On Error Resume Next and skip failures silently.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Win32
Imports ExplorerLib
Imports System.IO
Imports BQClientWiz90
Imports EDIIntegration
Imports System.Collections.Generic

Partial Module mdlGProc

	''' <summary>
	''' PRorPV is trimmed and upper-cased, then matched against PR, PV, EMAIL and PDF. Any other
	''' value produces no output but still records the report-list entry. emailString is overloaded:
	''' for EMAIL it holds tab-separated mail fields, and for PDF it holds the output file path.
	''' </summary>
	Public Sub gp_PrintReportNET(ByRef PRorPV As String, ByRef ls_ReportFile As String, ByRef ls_SelectionFormula As String, ByRef li_FormulaCount As Short, ByRef ls_formulaName() As String, ByRef ls_formulaValue() As String, ByRef emailString As String, ByRef lb_AppendFormula As Boolean, Optional ByVal fs_ArchiveConnectString As String = "", Optional ByVal pShowGroupTree As Boolean = False)
        'PRorPV - PR or PV for Print preview
        'ls_ReportFile - Report file with complete directory structure
        'ls_SelectionFormula - Selection formula for additional record selection
        'li_FormulaCount - Total number of custom report formula parameters to pass
        'ls_FormulaName - Array of formula names
        'ls_FormulaValue - Array of formula values
        'lb_AppendFormula - Sets if record selection formula should be added to original record selection hard wired into the report
        'fs_ArchiveConnectString - Connect string for the archive DB

        ' "\" is required for proper file path and name parsing
        If Not ls_ReportFile.Contains("\") Then
            ' Because the argument is ByRef, the caller's variable also gains the prefix. For
            ' example, "Aging.rpt" becomes "\Aging.rpt", so every later LastIndexOf("\") finds a
            ' separator.
            ls_ReportFile = "\" & ls_ReportFile
        End If

        Dim li_Idx As Short
        Dim ls_FieldName As String
        Dim label_coother4 As String

        'get report name from ReportFileName for security check
        Dim ls_ReportName As String = ls_ReportFile
        ' Keeps only the text after the last backslash. For example, "\Reports\Aging.rpt" gives
        ' "Aging.rpt", which is the form stored in ReportList.ReportFileName.
        ls_ReportName = ls_ReportName.Substring(ls_ReportName.LastIndexOf("\") + 1)

        'SECURITY CHECK
        If gb_SecurityOn = True And Not gs_UserID.ToUpper = "SUPERVISOR" Then
            Dim ls_sql As String = "SELECT Count(ReportControl.EmployeeID) AS CountOfEmployeeID "
            ls_sql = ls_sql & "FROM ReportList INNER JOIN ReportControl ON ReportList.ReportID = ReportControl.ReportID "
            ' Single quotes in the user ID and file name are doubled so they stay inside the SQL
            ' string literals.
            ls_sql = ls_sql & "WHERE (((ReportControl.EmployeeID)='" & gs_UserID.Replace("'", "''") & "') " & _
                             "AND (ReportList.ReportFileName = '" & ls_ReportName.Replace("'", "''") & "'));"
            Dim ls_count As String = gf_ExecuteQueryScalar(ls_sql, cnGlobal)
            ' A count of zero or an empty result lets the report continue. Any other count stops
            ' the sub with the permission message.
            If ls_count = "0" Or ls_count = "" Then
                'no security set up
            Else
                MsgBox("You do not have permission to run this report.", MsgBoxStyle.Information, "Security Message")
                Exit Sub
            End If
        End If

        Dim ls_CommonSQL As String = "SELECT ReportName FROM ReportList WHERE ReportFileName = '" & ls_ReportName.Replace("'", "''") & "';"
        ' This description later becomes the preview window title. An empty result makes the
        ' preview fall back to the file name.
        Dim ls_ReportDescription As String = gf_ExecuteQueryScalar(ls_CommonSQL, cnGlobal)

        ' Clearing the flag here means the first formula that reaches the Case Else branch in this
        ' run triggers fp_LoadCustomLabelArrays.
        gi_PrintFormulasLoaded = False

        Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument

		Dim uLogOnInfo As TableLogOnInfo
		Dim uLogOnInfos As TableLogOnInfos
		Dim uCRXConnectionInfo As ConnectionInfo
		Dim uTable As Table
		Dim uTables As Tables

		uLogOnInfos = New TableLogOnInfos
		uLogOnInfo = New TableLogOnInfo
		uCRXConnectionInfo = New ConnectionInfo

		' Error handling switches to bad_rpt only after the report object exists, because the
		' handler closes it.
		Report = New ReportDocument
        On Error GoTo bad_rpt
        Dim ls_Message As String
        Dim ls_AltPath As String
        Dim l_FileCheck As Integer
        If Not File.Exists(ls_ReportFile) Then
            ' The search passes the file name with its leading backslash. A non-empty result
            ' replaces the report path, and an empty result shows the message and exits.
            ls_AltPath = gf_GetCorrectPath(gs_ReportDir, ls_ReportFile.Substring(ls_ReportFile.LastIndexOf("\")))

            If ls_AltPath <> "" Then 'if the file is found in gs_ReportDir then make its path the report path
                ls_ReportFile = ls_AltPath
            Else
                ls_Message = " BillQuick could not locate the following file" & vbLf & vbLf
                ls_Message = ls_Message & ls_ReportFile & vbLf & vbLf
                ls_Message = ls_Message & " Please make sure the Project or Global settings are pointing" & vbLf
                ls_Message = ls_Message & " to the correct file." & vbLf & vbLf
                MsgBox(ls_Message, MsgBoxStyle.Information, "File not found")
                Exit Sub
            End If
        End If
        Report.Load(ls_ReportFile)
        ' Every table used by the report must match a name in the third column (index 2) of some
        ' row of the connection's table schema. A single unmatched table closes the report and
        ' stops the sub.
        Dim dt As DataTable = cnGlobal.GetSchema("Tables")
        For table As Short = 0 To Report.Database.Tables.Count - 1
            l_FileCheck = 0
            For colindex As Short = 0 To dt.Rows.Count - 1
                If Report.Database.Tables(table).Name = dt.Rows(colindex)(2) Then
                    ' The value 99 only serves as a "found" marker for the check below.
                    l_FileCheck = 99
                    Exit For
                End If
            Next
            If l_FileCheck <> 99 Then
                ls_Message = "Not a BillQuick compatible Report file"
                ls_Message = ls_Message & ".Please ask your system administrator to contact technical support immediately."
                MessageBox.Show(ls_Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                On Error Resume Next
                Report.Close()
                Exit Sub
            End If
        Next

        ' Non-JET providers hand the report and archive string to Use_in_proc_RAS. The JET branch
        ' below sets logon details on each table directly.
        If gs_DataProvider <> "JET" Then
            'If RAS report, then the data source is via BillQuick RAS
            Use_in_proc_RAS(Report, fs_ArchiveConnectString)

        Else
			With uCRXConnectionInfo
                ' On this branch, only whether the archive string is empty matters. A non-empty
                ' string switches the server name from the .mdb path to the same path ending in
                ' .ar8.
                If fs_ArchiveConnectString = "" Then
                    .ServerName = gs_DBDir
                    .Password = Chr(10) & gs_DBPwd

                Else
                    .ServerName = gs_DBDir.Replace(".mdb", ".ar8")
                    .Password = Chr(10) & gs_DBPwd
                End If
			End With

			uTables = Report.Database.Tables

			For Each uTable In uTables
				' After this loop, uLogOnInfo holds the last table's logon info carrying the new
				' connection. The subreport loop below reuses that object.
				uLogOnInfo = uTable.LogOnInfo
				uLogOnInfo.ConnectionInfo = uCRXConnectionInfo
				uTable.ApplyLogOnInfo(uLogOnInfo)
			Next uTable

			Dim uReport As New ReportDocument
			Dim uSection As Section
			Dim uSubreportObject As SubreportObject
			Dim iSection As Integer
			Dim iReportObject As Integer
			Dim iCounter As Integer

			For iSection = 0 To Report.ReportDefinition.Sections.Count - 1
				For iReportObject = 0 To Report.ReportDefinition.Sections(iSection).ReportObjects.Count - 1
                    uSection = Report.ReportDefinition.Sections(iSection)
                    ' Each subreport is opened by name, and its tables receive the same logon info
                    ' as the main report.
                    If uSection.ReportObjects(iReportObject).Kind = CrystalDecisions.Shared.ReportObjectKind.SubreportObject Then
                        uSubreportObject = CType(uSection.ReportObjects(iReportObject), CrystalDecisions.CrystalReports.Engine.SubreportObject)
                        uReport = uSubreportObject.OpenSubreport(uSubreportObject.SubreportName)
                        For iCounter = 0 To uReport.Database.Tables.Count - 1
                            uReport.Database.Tables(iCounter).ApplyLogOnInfo(uLogOnInfo)
                        Next iCounter
                    End If 'If uSection.ReportObjects(iReportObject).Kind
                Next 'For iReportObject
            Next 'Sections
        End If 'If RAS report

		If gb_UserPrinter = True Then
			Dim ls_UserPrinter As String
            ' Resume Next here keeps a printer lookup failure from aborting the report. The
            ' bad_rpt handler is restored right after.
            On Error Resume Next
			'   Get the user's designated printer from the Main Form's object Billquickprinter (ticket# 2001)
            If frmMain.DefInstance.BillQuickPrinter.PrinterSettings.IsValid Then
                ls_UserPrinter = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.PrinterName
                Report.PrintOptions.PrinterName = ls_UserPrinter
            End If
            On Error GoTo bad_rpt

        End If

        If li_FormulaCount > 0 Then
            ' Names and values are paired by index, so both arrays need at least li_FormulaCount
            ' entries. A name the report lacks is skipped under Resume Next. These caller values
            ' are applied before the defaults loop, so any name that loop recognizes overwrites
            ' them.
            For li_Idx = 0 To li_FormulaCount - 1
                On Error Resume Next
                Report.DataDefinition.FormulaFields(ls_formulaName(li_Idx)).Text = ls_formulaValue(li_Idx)
            Next li_Idx
        End If
        'set certain custom formula field values for ACR reports based on program defaults
        'so users don't have to change settings within the report
        'make sure to update formula field length that these might be fed into (usu. 30)

        'First get count of formulas in report - so we can do variable assignments
        'in some cases
        On Error Resume Next
        ' li_FormulaCount is ByRef, so the caller's count is overwritten here with the report's
        ' own formula count. The Resume Next set just above stays in force through the formula
        ' loop, after which bad_rpt is restored.
        li_FormulaCount = Report.DataDefinition.FormulaFields.Count

		' Each recognized formula name is set regardless of its current text. Values are wrapped
		' in double quotes so Crystal reads them as string literals; for example, gs_CoName "Acme"
		' becomes the formula text "Acme" with quotes.
		For li_Idx = 0 To li_FormulaCount - 1
            ls_FieldName = Report.DataDefinition.FormulaFields(li_Idx).Name
            Select Case UCase(ls_FieldName)
                Case "BQE_INVOICE_LABEL"
                    ' Replace Invoice custom label with "TAX INVOICE" for Australian and New Zealand Users
                    If System.Globalization.CultureInfo.CurrentCulture.Name = "en-AU" Or System.Globalization.CultureInfo.CurrentCulture.Name = "en-NZ" _
                        Then
                        ' Only the culture names en-AU and en-NZ get "TAX INVOICE". Every other
                        ' culture gets "INVOICE".
                        Report.DataDefinition.FormulaFields(li_Idx).Text = """TAX INVOICE"""
                    Else
                        Report.DataDefinition.FormulaFields(li_Idx).Text = """INVOICE"""
                    End If

                Case "PHONEFORMAT"
                    On Error Resume Next
                    Dim ls_PhoneFormat As String
                    ' gp_GetCompanyCustomLabel is called first so that gs_Company_CusLabels(11) is
                    ' filled before it is read.
                    Call gp_GetCompanyCustomLabel()
                    If gs_Company_CusLabels(11) <> "" Then
                        ls_PhoneFormat = gs_Company_CusLabels(11)
                        ' Each 9 in the stored mask becomes x. For example, "(999) 999-9999"
                        ' becomes "(xxx) xxx-xxxx", which matches the default below.
                        ls_PhoneFormat = ls_PhoneFormat.Replace("9", "x")
                    Else
                        ls_PhoneFormat = "(xxx) xxx-xxxx"
                    End If
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & ls_PhoneFormat & """"

                Case "COMPANY_TEL_FAX"
                    On Error Resume Next
                    'assign company tel # and fax # formatted to new formulas
                    'ticket #1620
                    If Report.DataDefinition.FormulaFields(li_Idx).Text.Contains("{@PhoneFormat}") Then
                        Dim ls_Tel_Fax As String = "'Tel: '+Picture({Company.CoPhone},{@PhoneFormat})+ if not isnull({Company.CoFax}) then '  Fax: '+Picture({Company.CoFax},{@PhoneFormat})"
                        Report.DataDefinition.FormulaFields(li_Idx).Text = ls_Tel_Fax
                    Else
                        Dim fax As String
                        Dim phone As String
                        'default position is in rpt (invoice area)
                        phone = gs_CoPhone
                        phone = FormatPhoneNumber(gs_CoPhone, "Tel: ")
                        fax = gs_CoFax
                        fax = FormatPhoneNumber(gs_CoFax, "  Fax: ")
                        Report.DataDefinition.FormulaFields(li_Idx).Text = """" & phone & fax & """"
                    End If

                Case "GS_USERID"
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_UserID & """"
                Case "GETFIRSTDAY"
                    Dim ls_BeginDay As String
                    ' The registry value is used as-is. If it is empty, the text SUNDAY is used.
                    ls_BeginDay = GetRegistrySettings.gf_GetSettings("WEEK", "WEEKBEGINDAY")
                    If ls_BeginDay = "" Then ls_BeginDay = "SUNDAY"
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & ls_BeginDay & """"

                Case "NUMOFDECPLACES"
                    ' This value is left unquoted, so the formula stays numeric rather than text.
                    Report.DataDefinition.FormulaFields(li_Idx).Text = CStr([Global].DecimalPlaces)

                'Updating company custom labels
                Case "CUSTOM_GENCOMP"
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_DefaultGENCOMP & """"
                Case "CUSTOM_GENHOL"
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_DefaultGENHOL & """"
                Case "CUSTOM_GENSICK"
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_DefaultGENSICK & """"
                Case "CUSTOM_GENVAC"
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_DefaultGENVAC & """"

                Case "CONAME"
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_CoName & """"
                Case "COADDRESS"
                    ' The second address line is appended only when present. For example, "12 Main
                    ' St" and "Suite 4" give "12 Main St, Suite 4".
                    If gs_CoAddress2 <> "" Then
                        Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_CoAddress & ", " & gs_CoAddress2 & """"
                    Else
                        Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_CoAddress & """"
                    End If
                Case "COMPANY_STATE_ZIP"
                    ' For example, city Springfield, state IL and zip 62701 give "Springfield, IL
                    ' 62701".
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & gs_CoCity & ", " & gs_CoState & " " & gs_CoZip & """"

                Case "LABEL_COOTHER4"
                    ' label_coother4 stays empty when the label is blank or still reads "Custom
                    ' 4". In that case the formula gets an empty string; otherwise it gets the
                    ' label plus a colon, so "Dept" becomes "Dept:".
                    If gs_Company_CusLabels(4).Trim <> "" And gs_Company_CusLabels(4).Trim <> "Custom 4" Then
                        label_coother4 = gs_Company_CusLabels(4) & ":"
                    End If
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & label_coother4 & """"

                Case "PAYMENT_LINK_URL"
                    ' Two flags are checked in turn. If both are 0, both blocks blank the display
                    ' and URL formulas. If only the first flag is 0 and the first account email is
                    ' set, the first link builder fills the URL. If only the second flag is 0 and
                    ' its email is set, the second builder fills it. If both flags are nonzero,
                    ' neither block runs and the formulas keep the text already in the report.
                    If gi_ShowCCOnInvoices = 0 Then
                        'PayPal
                        If gi_ShowPayPalOnInvoices = 0 Or gs_PayPalAccountEmail = "" Then
                            ' These formulas are addressed by fixed name. If the report lacks one,
                            ' the error is skipped under the Resume Next in force.
                            Report.DataDefinition.FormulaFields("Payment_Link_Display").Text = """"""
                            Report.DataDefinition.FormulaFields("Payment_Link_URL").Text = """"""
                        Else
                            gp_CreatePayPal_PaymentLinkURL()
                            Report.DataDefinition.FormulaFields("Payment_Link_URL").Text = """" & gs_Payment_Link_URL & """"
                        End If
                    End If

                    If gi_ShowPayPalOnInvoices = 0 Then
                        'Plug-n- Pay
                        If gi_ShowCCOnInvoices = 0 Or gs_CCAccountEmail = "" Then
                            Report.DataDefinition.FormulaFields("Payment_Link_Display").Text = """"""
                            Report.DataDefinition.FormulaFields("Payment_Link_URL").Text = """"""
                        Else
                            gp_CreatePlugNPay_PaymentLinkURL()
                            Report.DataDefinition.FormulaFields("Payment_Link_URL").Text = """" & gs_Payment_Link_URL & """"
                        End If
                    End If

                Case "BQE_SHOW_BT_LABEL"
                    Dim ls_ShowLabel As String
                    On Error Resume Next
                    ' The setting is upper-cased before use. A missing value defaults to FALSE.
                    ls_ShowLabel = GetRegistrySettings.gf_GetSettings("FRMBILLREV", "BILLINGTHROUGH").ToUpper
                    If ls_ShowLabel = "" Then
                        ls_ShowLabel = "FALSE"
                    End If
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & ls_ShowLabel & """"

                Case "BQE_FILTERS"
                    Dim BQE_Filters As String
                    On Error Resume Next

                    If ls_SelectionFormula.Trim <> "" Then
                        ' The filter text is built from the caller's selection formula only.
                        ' Appending the report's own formula happens after this loop, so that
                        ' formula is never described here.
                        BQE_Filters = fp_MakeFilterString(ls_SelectionFormula)
                    Else
                        BQE_Filters = ""
                    End If
                    Report.DataDefinition.FormulaFields(li_Idx).Text = """" & BQE_Filters & """"

                Case Else
                    If gi_PrintFormulasLoaded = False Then
                        Call fp_LoadCustomLabelArrays()
                    End If
                    ' Array.IndexOf overwrites the -5 immediately, returning -1 when the
                    ' upper-cased name is absent. Only an exact match in gs_FormulaName sets a
                    ' value.
                    Dim i As Short = -5
                    i = Array.IndexOf(gs_FormulaName, UCase(ls_FieldName), 0)

                    If i >= 0 Then
                        ' The formula is addressed by the name stored in gs_FormulaName, and its
                        ' value comes from gs_FormulaValue at the same index.
                        Report.DataDefinition.FormulaFields(gs_FormulaName(i)).Text = """" & gs_FormulaValue(i) & """"

                    End If

            End Select

        Next li_Idx
        ' Errors from here on jump to bad_rpt again. Until this line, every formula failure in the
        ' loop was skipped.
        On Error GoTo bad_rpt

        'allow appending of record selection formula instead of destroying old one attached to the rpt

        Dim ls_TempSelectionFormula, ls_currentselectionformula As String
        ' An empty caller formula leaves the report's own selection untouched. Otherwise, the
        ' caller's formula replaces the report's selection, or is combined with it when
        ' lb_AppendFormula is set.
        If ls_SelectionFormula <> "" Then
            If lb_AppendFormula = True Then
                ls_currentselectionformula = ""
                ls_TempSelectionFormula = Report.DataDefinition.RecordSelectionFormula()
                ls_TempSelectionFormula = Trim(ls_TempSelectionFormula) & ""
                If ls_TempSelectionFormula <> " " Then
                    ls_currentselectionformula = (ls_TempSelectionFormula) & ""
                    ' Line breaks and null characters are stripped so the existing formula can be
                    ' embedded on one line.
                    ls_currentselectionformula = ls_currentselectionformula.Replace(vbLf, "")
                    ls_currentselectionformula = ls_currentselectionformula.Replace(vbCr, "")
                    ls_currentselectionformula = ls_currentselectionformula.Replace(vbNullChar, "")
                End If
                If Not Trim(ls_currentselectionformula) = "" And Not Trim(ls_currentselectionformula) = vbNullChar Then
                    If Len(ls_SelectionFormula) > 0 Then
                        ' For example, a caller formula "{Project.Status} = 'A'" and a report
                        ' formula "{Client.Active} = true" combine as "{Project.Status} = 'A' AND
                        ' ({Client.Active} = true )". Since the argument is ByRef, the caller and
                        ' the report list both receive the combined text.
                        ls_SelectionFormula = ls_SelectionFormula & " AND (" & ls_currentselectionformula & " )"
                    Else
                        ls_SelectionFormula = ls_currentselectionformula
                    End If
                End If
            End If
            Report.DataDefinition.RecordSelectionFormula = ls_SelectionFormula
        End If

        Select Case UCase(Trim(PRorPV))
            Case "PR"
                Dim li_Cop As Short
                Dim lb_Col As Boolean
                Dim ls_Printer As String
                Dim li_LastPage As Short
                Dim li_FirstPage As Short

                ' Copies, collation, page range and printer name are all read from the main form's
                ' printer settings object. A copy count of 0 is raised to 1.
                li_Cop = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Copies
                lb_Col = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Collate
                ls_Printer = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.PrinterName
                li_FirstPage = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.FromPage
                li_LastPage = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.ToPage

                If li_Cop = 0 Then li_Cop = 1

                Report.PrintToPrinter(CInt(li_Cop), lb_Col, li_FirstPage, li_LastPage)

            Case "PV"
                ' All preview sizing runs under Resume Next, so a layout failure does not stop the
                ' viewer from showing.
                On Error Resume Next
                'BillQuick ticket 2620
                Dim rptForm As New frmRptView()
                If Not gb_NonMdi = True Then
                    rptForm.MdiParent = frmMain.DefInstance
                Else
                    rptForm.ShowInTaskbar = True
                End If
                rptForm.Show()
                ' At 120 DPI, larger margins are subtracted (95 and 85 instead of 70 and 75). The
                ' side panel's width is subtracted too when the docking pane is visible.
                If gi_CurrentDpi = 120 Then

                    If frmMain.DefInstance.WindowDockingArea1.Pane.IsVisible Then
                        rptForm.Width = frmMain.DefInstance.ClientSize.Width - 95 - frmMain.DefInstance.MainExpBar.Width
                    Else
                        rptForm.Width = frmMain.DefInstance.ClientSize.Width - 95
                    End If
                    rptForm.Height = CInt(frmMain.DefInstance.ClientSize.Height * 0.97 - 85)

                Else
                    If frmMain.DefInstance.WindowDockingArea1.Pane.IsVisible Then
                        rptForm.Width = frmMain.DefInstance.ClientSize.Width - 70 - frmMain.DefInstance.MainExpBar.Width
                    Else
                        rptForm.Width = frmMain.DefInstance.ClientSize.Width - 70
                    End If
                    rptForm.Height = CInt(frmMain.DefInstance.ClientSize.Height * 0.97 - 75)
                End If
                ' In non-MDI mode, the earlier sizing is overridden. The window is placed near the
                ' screen's top-left and sized to 80% of the primary screen's width and 92% of its
                ' height.
                If gb_NonMdi Then
                    rptForm.Left = 15
                    rptForm.Top = 5
                    rptForm.Width = 0.8 * Screen.PrimaryScreen.Bounds.Width
                    rptForm.Height = Screen.PrimaryScreen.Bounds.Height * 0.92
                Else
                    If frmMain.DefInstance.WindowDockingArea1.Pane.IsVisible Then
                        rptForm.Left = frmMain.DefInstance.MainExpBar.Left + frmMain.DefInstance.MainExpBar.Width + 20
                    Else
                        rptForm.Left = frmMain.DefInstance.MainExpBar.Left + 25 ' new window shouldn't start under down arrow button

                    End If
                    rptForm.Top = frmMain.DefInstance.MainExpBar.Top + 70
                End If
                rptForm.WindowState = FormWindowState.Normal
                If Not ls_ReportDescription = "" Then
                    rptForm.Text = ls_ReportDescription 'Included in the Layout Name
                Else
                    rptForm.Text = ls_ReportFile.Substring(ls_ReportFile.LastIndexOf("\") + 1)
                End If

                rptForm.BackColor = Color.WhiteSmoke
                rptForm.CrystalReportViewer1.ShowParameterPanelButton = False
                rptForm.CrystalReportViewer1.ShowLogo = False
                If Not pShowGroupTree Then rptForm.CrystalReportViewer1.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None ' ticket #1007
                If pShowGroupTree Then rptForm.CrystalReportViewer1.ToolPanelWidth = 100
                rptForm.CrystalReportViewer1.ReportSource = Nothing
                rptForm.CrystalReportViewer1.ReportSource = Report
                Dim ZoomPercent As Double
                ' Narrow windows zoom in proportion to their width, up to 100%. For example, an
                ' 800-pixel window gives 80%, and anything wider than 1000 pixels stays at 100%.
                If rptForm.Width <= 1000 Then
                    ZoomPercent = rptForm.Width * 0.1
                Else
                    ZoomPercent = 100
                End If
                rptForm.CrystalReportViewer1.Zoom(CInt(ZoomPercent))
                rptForm.BringToFront()

            Case "EMAIL"
                Dim MailOpts As New CrystalDecisions.Shared.MicrosoftMailDestinationOptions
                Dim EMailOptArray() As String

                ' The fields must arrive in the order To list, CC list, subject, message,
                ' separated by tabs. With fewer than four fields, the index error jumps to
                ' bad_rpt.
                EMailOptArray = Split(emailString, vbTab)

                MailOpts.MailToList = EMailOptArray(0)
                MailOpts.MailCCList = EMailOptArray(1)
                MailOpts.MailSubject = EMailOptArray(2)
                MailOpts.MailMessage = EMailOptArray(3)
                Report.ExportOptions.DestinationOptions = MailOpts
                Report.ExportOptions.ExportFormatType = CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat
                Report.ExportOptions.ExportDestinationType = CrystalDecisions.[Shared].ExportDestinationType.MicrosoftMail

                On Error GoTo bad_rpt
                Report.Export()


            Case "PDF"
                Dim DiskFileDestOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                ' In PDF mode, emailString holds the full output file path rather than mail data.
                DiskFileDestOptions.DiskFileName = emailString
                Report.ExportOptions.DestinationOptions = DiskFileDestOptions
                Report.ExportOptions.ExportFormatType = CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat
                Report.ExportOptions.ExportDestinationType = CrystalDecisions.[Shared].ExportDestinationType.DiskFile

                On Error GoTo bad_rpt
                Report.Export()

        End Select

        ' Maintain Reporting List - store report name, file name, selection formula
        Dim ls_RptDispName As String
        Dim li_position As Short
        ' Writing the report-list entry runs under Resume Next, so a failure there does not undo a
        ' report that was already produced.
        On Error Resume Next
        li_position = ls_ReportFile.LastIndexOf("\")
        ' The display name drops the folder, the known extensions and "(SQL)". For example,
        ' "...\Aging(SQL).rpt" becomes "Aging".
        ls_RptDispName = ls_ReportFile.Substring(li_position + 1)
        'strip off extension
        ls_RptDispName = ls_RptDispName.Replace(".rpt", "")
        ls_RptDispName = ls_RptDispName.Replace(".rpc", "")
        ls_RptDispName = ls_RptDispName.Replace(".rpl", "")
        ls_RptDispName = ls_RptDispName.Replace("(SQL)", "")

        ' Each entry has the form name|path|selection formula followed by " | ". The selection
        ' formula recorded here is the final, possibly appended, one.
        gp_WriteRptList(ls_RptDispName & "|" & ls_ReportFile & "|" & ls_SelectionFormula & " | ")
        gp_ShowRptList()
        ' On success a previewed report is left open, because the preview viewer still uses it as
        ' its ReportSource.
        If UCase(Trim(PRorPV)) <> "PV" Then Report.Close()
        Exit Sub

bad_rpt:
        ' The handler is reached only by errors raised while GoTo bad_rpt is active. It resets the
        ' cursor, passes the error to gp_ErrHandler, and then closes and releases the report.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        gp_ErrHandler(Err.Number, ErrorToString(), "gp_PrintReportNET", False, True)
        On Error Resume Next
		Report.Close()
		Report = Nothing
    End Sub
End Module
