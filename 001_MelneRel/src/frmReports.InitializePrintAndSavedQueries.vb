' Runs the reports form: it loads saved query definitions into the dataset table "Qry", lists
' report files from gs_ReportDir, and prints or previews the chosen report with a filter built
' from the form's controls. subInitializeForm must run first, because it attaches cnGlobal to all
' four adapter commands and fills "Qry". The save, delete and panel methods all work on that one
' table and push changes back through OleDbDataAdapter1. fp_Print2 takes the report from
' fs_ReportWanted, or else from the active grid row, and passes it to gp_PrintReportNET. After a
' save or delete, the main form's memorized report menu is rebuilt.
Option Strict Off
Option Explicit On
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinDock


Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the cached instance on demand, and again if the old one was disposed, setting
    ''' m_InitializingDefInstance only while the constructor runs. When fbAllowRead is False the
    ''' instance is still built but then dropped, so the getter returns Nothing and callers must
    ''' handle that.
    ''' </summary>
    Public Shared Property DefInstance() As frmReports
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmReports()
                m_InitializingDefInstance = False
            End If
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmReports)
            ' Setting Nothing here makes the next read build a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs the security check first, so a form the user may not open closes before any registry,
    ''' database or grid work is done.
    ''' </summary>
    Private Sub subInitializeForm()
        Dim lFileNum As Short
        Dim lArray() As String
        Dim lReport As String
        Dim lFilespec As String
        Dim lSql As String
        Try
            Try
                '*** Set the security on this form
                fp_SetReportsSecurity()

            Catch cEx As CustomException
                ' Only a CustomException from the security check closes the form; any other
                ' exception falls through to the outer handler, and the form stays open.
                Me.Close()
                Exit Sub
            End Try


            ' A stored State of "2" means maximized. Any other value restores the saved bounds,
            ' with defaults of 0, 0, 790 and 492 when no value is stored.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "790")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "492")))
                System.Windows.Forms.Application.DoEvents()
            Else
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If

            ' A stored value of "1" docks the first toolbar on the right; otherwise it keeps its
            ' designer position.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars(0).DockedPosition = DockedPosition.Right
            End If

            subSetColorPreferences()
            System.Windows.Forms.Application.DoEvents()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            ' All four commands share cnGlobal, so the later adapter Update calls for delete and
            ' save run on the same connection that filled the table.
            gp_cnGlobal(True)
            OleDbSelectCommand1.Connection = cnGlobal
            OleDbInsertCommand1.Connection = cnGlobal
            OleDbUpdateCommand1.Connection = cnGlobal
            OleDbDeleteCommand1.Connection = cnGlobal
            lSql = "SELECT * FROM Query ORDER BY QueryName;"
            Me.OleDbDataAdapter1.SelectCommand.CommandText = lSql
            ' FillSchema runs before Fill so "Qry" gets the source's column types and key before
            ' rows arrive, which the row edits and Select lookups below depend on.
            OleDbDataAdapter1.FillSchema(dSet, SchemaType.Source, "Qry")
            OleDbDataAdapter1.Fill(dSet, "Qry")
            System.Windows.Forms.Application.DoEvents()
            ' The combo shows and returns QueryName, and the save and delete lookups key on that
            ' same text.
            Me.cmbQueryName.DataSource = Me.dSet.Tables("Qry")
            Me.cmbQueryName.DisplayMember = "QueryName"
            Me.cmbQueryName.ValueMember = "QueryName"

            ReDim lArray(200)
            System.Windows.Forms.Application.DoEvents()
            ' Fills gridFileList with report groups and files from the current report directory.
            f_subFillReportGrps(gs_ReportDir)

            lFilespec = Trim(gs_ReportDir) & "*.rpt"
            lArray(1) = Dir(lFilespec)

            lReport = lArray(1)

            lFileNum = 2
            System.Windows.Forms.Application.DoEvents()
            ' Making the first row active gives fp_Print2 a report to fall back on when
            ' fs_ReportWanted is blank.
            If gridFileList.Rows.Count > 0 Then
                gridFileList.ActiveRow = gridFileList.Rows(0)
            End If

            ' Both date range combos get the same eleven entries and start on "All Dates".
            ' fp_SaveQuery stores the combo's text, so renaming an entry changes what is saved in
            ' Q1DateRange and Q2DateRange.
            With cmbDate1
                .Items.Add("All Dates")
                .Items.Add("Today's Date")
                .Items.Add("This Week to Date")
                .Items.Add("This Month to Date")
                .Items.Add("This Quarter to Date")
                .Items.Add("This Year to Date")
                .Items.Add("Last Week")
                .Items.Add("Last Month")
                .Items.Add("Last Quarter")
                .Items.Add("Last Year")
                .Items.Add("Custom")
                .SelectedIndex = 0
            End With
            With cmbDate2
                .Items.Add("All Dates")
                .Items.Add("Today's Date")
                .Items.Add("This Week to Date")
                .Items.Add("This Month to Date")
                .Items.Add("This Quarter to Date")
                .Items.Add("This Year to Date")
                .Items.Add("Last Week")
                .Items.Add("Last Month")
                .Items.Add("Last Quarter")
                .Items.Add("Last Year")
                .Items.Add("Custom")
                .SelectedIndex = 0
            End With

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As System.Exception
            ' Reports any other failure during setup and restores the cursor, which would
            ' otherwise stay as the wait cursor.
            gp_ExceptionHandler(ex, False, True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Only slots 1 to 6 of the array are filled, and only those are looped over. Each field combo
    ''' gets the color scheme and then its saved dropdown preferences, sized by the column count of
    ''' band 0.
    ''' </summary>
    Private Sub subSetColorPreferences()
        Dim i As Short
        Dim arrUltraCombos(14) As UltraCombo

        arrUltraCombos(1) = Me.cmbField1
        arrUltraCombos(2) = Me.cmbField2
        arrUltraCombos(3) = Me.cmbField3
        arrUltraCombos(4) = Me.cmbField4
        arrUltraCombos(5) = Me.cmbField5
        arrUltraCombos(6) = Me.cmbField6

        For i = 1 To 6

            Call gp_SetColorScheme(arrUltraCombos(i), True, False, True, False, 10, 0)
            gp_GetPreferencesDropDowns2(Me.Name, arrUltraCombos(i), CType(arrUltraCombos(i).DisplayLayout.Bands(0).Columns.Count, Int16), False, False)

        Next
    End Sub

    ''' <summary>
    ''' Field combos 1 and 2 share lArrayFields; combos 3 to 6 share lArrayFields2. This matches
    ''' fp_SaveQuery, where fields 1 and 2 use date pickers for their range and fields 3 to 6 use
    ''' text combos.
    ''' </summary>
    Private Sub fp_FillFilterByCombos()


        Me.cmbField1.DataSource = lArrayFields
        Me.cmbField2.DataSource = lArrayFields
        Me.cmbField3.DataSource = lArrayFields2
        Me.cmbField4.DataSource = lArrayFields2
        Me.cmbField5.DataSource = lArrayFields2
        Me.cmbField6.DataSource = lArrayFields2
    End Sub

    Private Sub cmdPrint_Click()

        ' A selected row without a parent is a group row, not a report file, so printing stops.
        ' With nothing selected, the code goes on and fp_Print2 uses the active row or
        ' fs_ReportWanted.
        If gridFileList.Selected.Rows.Count > 0 Then
            If Not gridFileList.Selected.Rows(0).HasParent() Then Exit Sub
        End If


        On Error GoTo ERROR_Renamed
        Dim vPrinterName As String

        With frmMain.DefInstance.PrtDialog

            .AllowPrintToFile = True
            .AllowSelection = True
            .AllowSomePages = True
            ' A new PrinterSettings starts on the system default printer. Its name is captured so
            ' the code can tell afterwards whether the user chose a different printer.
            .PrinterSettings = New System.Drawing.Printing.PrinterSettings
            vPrinterName = .PrinterSettings.PrinterName

            With .PrinterSettings
                .PrintRange = System.Drawing.Printing.PrintRange.SomePages
            End With

            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub  ' Canceled.
            End If

        End With
        System.Windows.Forms.Application.DoEvents()
        ' The shared printer settings change only when the user asked for more than one copy or
        ' picked another printer. For example, 3 copies on the default printer gives Copies = 3,
        ' so the else branch sets gb_UserPrinter and copies the dialog settings onto
        ' BillQuickPrinter.
        If frmMain.DefInstance.PrtDialog.PrinterSettings.Copies = 1 And frmMain.DefInstance.PrtDialog.PrinterSettings.PrinterName = vPrinterName Then
        Else
            gb_UserPrinter = True
            frmMain.DefInstance.BillQuickPrinter.PrinterSettings = frmMain.DefInstance.PrtDialog.PrinterSettings
            frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Copies = frmMain.DefInstance.PrtDialog.PrinterSettings.Copies
        End If
        On Error GoTo ERROR_Renamed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' "PR" tells fp_Print2 and gp_PrintReportNET to print rather than preview.
        fp_Print2("PR")

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ERROR_Renamed:
        With Err
            gp_ErrHandler(.Number, ErrorToString, "frmReports_cmdPrint_Click", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds the report path and record filter, then hands them to gp_PrintReportNET; PRorPV is
    ''' passed through unchanged. The name comes from fs_ReportWanted when it is not blank,
    ''' otherwise from the active grid row.
    ''' </summary>
    Private Sub fp_Print2(ByRef PRorPV As String)
        Dim lDetail As String
        Dim lReportName As String
        Dim LAppend As Boolean
        Dim strPrnName() As String
        Dim strPrnPort() As String
        Dim lQs As String
        Dim lReport As String
        Dim lboAnd As Boolean

        LAppend = False
        lboAnd = True
        lReportName = Trim(fs_ReportWanted) & ""
        If lReportName = "" Then
            If Not gridFileList.ActiveRow Is Nothing Then
                ' Joins the active row's folder cell and file cell. For example, "Billing" and
                ' "Invoice.rpt" give "Billing\Invoice.rpt", which is later prefixed with
                ' gs_ReportDir.
                lReportName = Trim(gridFileList.ActiveRow.Cells(1).Text & "\" & gridFileList.ActiveRow.Cells(0).Text) & ""
            Else
                lReportName = ""
            End If
        End If
        If lReportName = "" Then Exit Sub

        ' The extension check ignores case. A name that is not an .rpt file, or an empty name,
        ' returns without any message.
        If Not lReportName.ToLower().EndsWith(".rpt") Then
            Exit Sub
        End If


        ' Depends on gs_ReportDir ending with "\", which cmdBrowse_Click ensures when it sets the
        ' directory.
        lReport = gs_ReportDir & lReportName

        If chkAppend.CheckState = 1 Then
            LAppend = True
        End If

        ' The filter from the form's controls comes first; the free-text query in txtQuery is then
        ' added in parentheses.
        lDetail = ff_FilterStringNET(lReport)
        lQs = Trim(txtQuery.Text) & ""
        If lQs <> "" Then
            If Len(Trim(lDetail)) > 0 Then
                ' lboAnd is always True, so the cases split only on optQSa. For example, a filter
                ' "{A}=1" and query "{B}>2" with optQSa checked give "{A}=1 AND ({B}>2)", and
                ' unchecked give "{A}=1 or ({B}>2)".
                Select Case optQSa.Checked
                    Case False  'OR
                        lDetail = lDetail & " or (" & lQs & ")"
                    Case lboAnd  'AND
                        lDetail = lDetail & " AND (" & lQs & ")"
                End Select
            Else
                ' With no filter from the controls, the free-text query alone becomes the filter,
                ' still in parentheses.
                lDetail = "(" & lQs & ")"
            End If
        End If

        ' Single-element empty arrays are passed for printer names and ports, with an empty string
        ' and False for the other options.
        ReDim strPrnName(0)
        ReDim strPrnPort(0)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        gp_PrintReportNET(PRorPV, lReport, lDetail, 0, strPrnName, strPrnPort, "", LAppend, "", False)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdClose_Click()

        Me.Close()

    End Sub

    Private Sub cmdPreview_Click()

        ' Applies the same group-row guard as printing, but shows no printer dialog before
        ' previewing with "PV".
        If gridFileList.Selected.Rows.Count > 0 Then
            If Not gridFileList.Selected.Rows(0).HasParent() Then Exit Sub
        End If


        On Error GoTo ERROR_Renamed

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        fp_Print2("PV")

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ERROR_Renamed:
        With Err
            gp_ErrHandler(.Number, ErrorToString, "frmReports_cmdPreview_Click", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        On Error GoTo ERROR_Renamed

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        fp_DeleteQuery()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ERROR_Renamed:
        With Err
            gp_ErrHandler(.Number, ErrorToString, "frmReports_cmdDelete_Click", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Looks up the named query in the in-memory table, deletes the first match and writes the
    ''' delete back through the adapter. The menu is rebuilt even when no row matched.
    ''' </summary>
    Private Sub fp_DeleteQuery()

        Dim lName As String
        Dim lRows() As System.Data.DataRow

        lName = Me.cmbQueryName.Text.Trim

        If lName <> "" Then
            ' The name goes through gf_CleanString before it is placed in the quoted Select
            ' filter.
            lRows = dSet.Tables("Qry").Select("QueryName='" & gf_CleanString(lName) & "'")

            If lRows.Length > 0 Then
                lRows(0).Delete()
                If dSet.HasChanges(DataRowState.Deleted) Then
                    OleDbDataAdapter1.Update(dSet.Tables("Qry"))
                End If
                ' The form is cleared only when a row was actually found and deleted.
                fp_Clear()
            End If

            ' Update the menu
            frmMain.DefInstance.fp_AddMemorizedReports()

        Else
            MessageBox.Show("You must select a query before attempting to delete.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Resets the filter controls to their defaults: every check box off, every group on AND, and
    ''' field and range text blank. The date pickers and date range combos keep their values.
    ''' </summary>
    Private Sub fp_Clear()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me.cmbQueryName.Text = ""

        Me.txtQuery.Text = ""
        Me.chkAppend.CheckState = 0

        Me.chk1.CheckState = 0
        Me.opt1a.Checked = True
        Me.opt1o.Checked = False
        Me.cmbField1.Text = ""

        Me.chk2.CheckState = 0
        Me.opt2a.Checked = True
        Me.opt2o.Checked = False
        Me.cmbField2.Text = ""

        Me.chk3.CheckState = 0
        Me.chk4.CheckState = 0
        Me.chk5.CheckState = 0
        Me.chk6.CheckState = 0
        Me.opt3a.Checked = True
        Me.opt3o.Checked = False
        Me.opt4a.Checked = True
        Me.opt4o.Checked = False
        Me.opt5a.Checked = True
        Me.opt5o.Checked = False
        Me.opt6a.Checked = True
        Me.opt6o.Checked = False
        Me.cmbField3.Text = ""
        Me.cmbField4.Text = ""
        Me.cmbField5.Text = ""
        Me.cmbField6.Text = ""
        Me.cmbFrom3.Text = ""
        Me.cmbFrom4.Text = ""
        Me.cmbFrom5.Text = ""
        Me.cmbFrom6.Text = ""
        Me.cmbTo3.Text = ""
        Me.cmbTo4.Text = ""
        Me.cmbTo5.Text = ""
        Me.cmbTo6.Text = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmbQueryName_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbQueryName.InitializeLayout
        Dim i As Short

        ' Hides every column and then shows only QueryName, so the dropdown lists only names. The
        ' lookup fails if the bound table has no QueryName column.
        For i = 0 To (Me.cmbQueryName.DisplayLayout.Bands(0).Columns.Count - 1)
            Me.cmbQueryName.DisplayLayout.Bands(0).Columns(i).Hidden = True
        Next

        Me.cmbQueryName.DisplayLayout.Bands(0).Columns("QueryName").Hidden = False

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        On Error GoTo ERROR_Renamed

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Marks the action as a plain save; fp_SaveQuery changes this to "NEW" when the name is
        ' blank.
        fs_SaveType = "SAVE"

        fp_SaveQuery()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ERROR_Renamed:
        With Err
            gp_ErrHandler(.Number, ErrorToString, "frmReports_cmdSave_Click", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' A blank name opens the new-query panel. A name with no matching row in "Qry" does nothing
    ''' and shows no message.
    ''' </summary>
    Private Sub fp_SaveQuery()
        ' Save the query if it is not already saved
        ' Get the query name
        Dim lName As String
        Dim lRows() As System.Data.DataRow

        lName = Trim(Me.cmbQueryName.Text) & ""

        If lName = "" Then
            ' This is a new one
            fp_NewQ()

        ElseIf lName <> "" Then
            lRows = dSet.Tables("Qry").Select("QueryName='" & gf_CleanString(lName) & "'")

            If lRows.Length > 0 Then
                lRows(0).BeginEdit()
                lRows(0).Item("QueryName") = Trim(Me.cmbQueryName.Text) & ""
                lRows(0).Item("QueryString") = Trim(Me.txtQuery.Text) & ""
                ' CInt of a Boolean gives -1 for True and 0 for False, so every on/and flag is
                ' stored as -1 or 0.
                lRows(0).Item("QueryAppend") = CInt(Me.chkAppend.Checked)
                lRows(0).Item("Q1On") = CInt(Me.chk1.Checked)
                lRows(0).Item("Q1And") = CInt(Me.opt1a.Checked)
                lRows(0).Item("Q1Field") = Trim(Me.cmbField1.Text) & ""
                ' Fields 1 and 2 store their range from the date pickers as text, while fields 3
                ' to 6 store the text of their From and To combos.
                lRows(0).Item("Q1From") = CStr(Me.dateFrom1.Value)
                lRows(0).Item("Q1To") = CStr(Me.dateTo1.Value)
                lRows(0).Item("Q2On") = CInt(Me.chk2.Checked)
                lRows(0).Item("Q2And") = CInt(Me.opt2a.Checked)
                lRows(0).Item("Q2Field") = Trim(Me.cmbField2.Text) & ""
                lRows(0).Item("Q2From") = CStr(Me.dateFrom2.Value)
                lRows(0).Item("Q2To") = CStr(Me.dateTo2.Value)

                lRows(0).Item("Q3On") = CInt(Me.chk3.Checked)
                lRows(0).Item("Q4On") = CInt(Me.chk4.Checked)
                lRows(0).Item("Q5On") = CInt(Me.chk5.Checked)
                lRows(0).Item("Q6On") = CInt(Me.chk6.Checked)
                lRows(0).Item("Q3And") = CInt(Me.opt3a.Checked)
                lRows(0).Item("Q4And") = CInt(Me.opt4a.Checked)
                lRows(0).Item("Q5And") = CInt(Me.opt5a.Checked)
                lRows(0).Item("Q6And") = CInt(Me.opt6a.Checked)
                lRows(0).Item("Q3Field") = Trim(Me.cmbField3.Text) & ""
                lRows(0).Item("Q4Field") = Trim(Me.cmbField4.Text) & ""
                lRows(0).Item("Q5Field") = Trim(Me.cmbField5.Text) & ""
                lRows(0).Item("Q6Field") = Trim(Me.cmbField6.Text) & ""
                lRows(0).Item("Q3From") = Trim(Me.cmbFrom3.Text) & ""
                lRows(0).Item("Q4From") = Trim(Me.cmbFrom4.Text) & ""
                lRows(0).Item("Q5From") = Trim(Me.cmbFrom5.Text) & ""
                lRows(0).Item("Q6From") = Trim(Me.cmbFrom6.Text) & ""
                lRows(0).Item("Q3To") = Trim(Me.cmbTo3.Text) & ""
                lRows(0).Item("Q4To") = Trim(Me.cmbTo4.Text) & ""
                lRows(0).Item("Q5To") = Trim(Me.cmbTo5.Text) & ""
                lRows(0).Item("Q6To") = Trim(Me.cmbTo6.Text) & ""

                ' Add the report name
                lRows(0).Item("QueryReport") = Trim(fs_ReportWanted) & ""

                ' Add the query qualifier
                lRows(0).Item("QSand") = CInt(Me.optQSa.Checked)
                ' Both query qualifier options are stored, so a loader can read either column.
                lRows(0).Item("QSOn") = CInt(Me.optQSo.Checked)
                lRows(0).Item("Q1DateRange") = cmbDate1.Text
                lRows(0).Item("Q2DateRange") = cmbDate2.Text
                lRows(0).EndEdit()
                ' Issue the update statement
                If dSet.HasChanges(DataRowState.Modified) Then
                    OleDbDataAdapter1.Update(dSet.Tables("Qry"))

                    '*** Show message box to let user know that the save was successful
                    MessageBox.Show("Query Settings saved Successfully", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Update the menu
                    frmMain.DefInstance.fp_AddMemorizedReports()
                End If
                lRows = Nothing

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the query panel as a modal dialog in "Save" mode, sharing this form's dataset and
    ''' adapter so the panel can add the row itself.
    ''' </summary>
    Private Sub fp_NewQ()

        ' This will pop up the form with a NEW status

        fs_SaveType = "NEW"

        Dim vForm As New frmReportPanel

        With vForm
            .dataSource = dSet
            .callingForm = "frmReports"
            .newStatus = "Save"
            .dataAdapter = OleDbDataAdapter1
            .errMessage = "Cannot change"
            ' Puts the dialog's top at this form's vertical middle and centres it horizontally.
            ' For example, Left 100, Width 790 and a panel width of 300 give a left of 100 + 395 -
            ' 150 = 345.
            .dialogTop = CInt(Me.Top + (Me.Height / 2))
            .dialogLeft = CInt((Me.Left + (Me.Width / 2)) - (vForm.Width / 2))
        End With

        vForm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        vForm.Dispose()

    End Sub

    ''' <summary>
    ''' Same panel as fp_NewQ but in "SaveAs" mode, and fs_SaveType is left unchanged.
    ''' </summary>
    Private Sub cmdSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAs.Click
        Dim vForm As New frmReportPanel

        With vForm
            .dataSource = dSet
            .callingForm = "frmReports"
            .newStatus = "SaveAs"
            .dataAdapter = OleDbDataAdapter1
            .errMessage = "Cannot change"
            .dialogTop = CInt(Me.Top + (Me.Height / 2))
            .dialogLeft = CInt((Me.Left + (Me.Width / 2)) - (vForm.Width / 2))
        End With

        vForm.ShowDialog(Me)
        vForm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the panel in "New" mode, then enables Save, Save As and Delete however the dialog was
    ''' closed.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim vForm As New frmReportPanel

        With vForm
            .dataSource = dSet
            .callingForm = "frmReports"
            .newStatus = "New"
            .dataAdapter = OleDbDataAdapter1
            .errMessage = "Cannot change"
            .dialogTop = CInt(Me.Top + (Me.Height / 2))
            .dialogLeft = CInt((Me.Left + (Me.Width / 2)) - (vForm.Width / 2))
        End With

        vForm.ShowDialog(Me)
        vForm.Dispose()

        Me.cmdSave.Enabled = True
        Me.cmdSaveAs.Enabled = True
        Me.cmdDelete.Enabled = True

    End Sub

    Private Sub cmdClear_Click()
        On Error GoTo ERROR_Renamed

        fp_Clear()
        Exit Sub
ERROR_Renamed:
        With Err
            gp_ErrHandler(.Number, ErrorToString, "frmReports_cmdClear_Click", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' A cancelled or non-existent folder keeps the current gs_ReportDir, but the grid is still
    ''' refilled from it.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim folderPath As String

        On Error GoTo ERROR_Renamed
        folderPath = fnBrowseForFolderNew("Select Report Folder")
        folderPath = MyTrim(folderPath)
        If folderPath <> "" Then
            If IO.Directory.Exists(folderPath) Then
                ' Adds a trailing "\" because fp_Print2 and subInitializeForm join file names
                ' straight onto gs_ReportDir.
                If Microsoft.VisualBasic.Right(folderPath, 1) <> "\" Then
                    gs_ReportDir = folderPath & "\"
                Else
                    gs_ReportDir = folderPath
                End If

            End If

        End If
        ' AfterSelectChange is switched off while the grid is refilled, so rebuilding the rows
        ' does not run the selection handler, and is switched back on afterwards.
        gridFileList.EventManager.SetEnabled(GridEventIds.AfterSelectChange, False)
        f_subFillReportGrps(gs_ReportDir)
        gridFileList.EventManager.SetEnabled(GridEventIds.AfterSelectChange, True)
        Exit Sub
ERROR_Renamed:
        With Err
            gp_ErrHandler(.Number, ErrorToString, "frmReports_cmdBrowse_Click", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
