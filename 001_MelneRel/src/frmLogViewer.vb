' Shows the records of monthly text log files in a grid, filtered by period and by user, module or
' action, and lets permitted users print the view or delete entries. The constructor checks
' security, fills the drop-downs, restores the saved filters and dates, and then reads the logs.
' Load restores the window and toolbar layout. Each change to a filter or date reruns
' lp_ReadFromFile. That method finds the log folder, joins the month files the period needs, and
' splits the text into five-field records: date-time, user, module, action and entry ID. It passes
' each record through lp_AddToLogView, which filters by date, and lp_AddToLogViewNext, which adds
' it as a row to LogTable, the table bound to grdLog. Closing saves the layout and the filters for
' the next session.
Imports System.IO
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors

Public Class frmLogViewer

    ''' <summary>
    ''' Built once by fp_MakeLogDataTables. Each call to lp_ReadFromFile clears and refills it, then
    ''' binds it to grdLog, so its column names must match those used in grdLog_InitializeLayout and
    ''' lp_DeleteRow.
    ''' </summary>
    Private LogTable As DataTable    'Temp Table
    ''' <summary>
    ''' Bounds of the week that contains dateFrom. lp_weekSettings sets them and the Week filter in
    ''' lp_AddToLogView reads them, so lp_weekSettings must run before any filtering.
    ''' </summary>
    Private weekdayStart As Date
    Private weekdayEnd As Date

    ''' <summary>
    ''' The permission flags start True and are set by fp_SetLVSecurity. fbAllowRead is the only one
    ''' that is public.
    ''' </summary>
    Dim fbAllowDelete As Boolean = True
    Dim fbAllowPrint As Boolean = True
    Public fbAllowRead As Boolean = True

    ''' <summary>
    ''' lp_LoadForm runs after InitializeComponent because it works on the designer's controls. If
    ''' the user has no read permission it closes the form before the form is ever shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lp_LoadForm()

    End Sub

    ''' <summary>
    ''' Restores the window as it was saved in frmLogViewer_Closed. A saved State of "2" means the
    ''' form was maximized; any other value restores the saved bounds, with 680 x 508 at the origin
    ''' as the defaults.
    ''' </summary>
    Private Sub frmLogViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With Me
            If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                .SetBounds(CInt(gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Width", "680")), CInt(gf_GetRegSetting("BQ90", Me.Name, "height", "508")))
            Else
                .WindowState = FormWindowState.Maximized
            End If
        End With

        If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            utbMain.Toolbars(0).DockedPosition = DockedPosition.Bottom
        End If

        ' This is the default panel position. lp_ViewChange, two lines on, moves the panel to the
        ' right when a filter combo is visible.
        Panel1.Location = New System.Drawing.Point(110, 8)


        ' The auto-fit button state is restored from the saved "AFC" value, which defaults to "1".
        CType(Me.utbMain.Tools("kAutoFit"), StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "AFC", "1"))

        ' Both methods run after the combos have been restored in lp_LoadForm, so the visible
        ' controls and labels match the saved view and time frame.
        lp_ViewChange()
        lp_TimeFrameChange()
        ' The usage tracking started here is ended in frmLogViewer_Closed.
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Setup order matters. The security check comes first so that a denied user triggers no reads.
    ''' LogTable is created before the combo texts are restored, because the combos' change handlers
    ''' call lp_ReadFromFile, which clears and fills LogTable. lp_ReadFromFile is then called once
    ''' at the end with every filter in place.
    ''' </summary>
    Private Sub lp_LoadForm()
        Dim ldtm As String, ldate As String

        ' fp_SetLVSecurity throws CustomException only when read permission is missing. Other
        ' exceptions are not caught here.
        Try
            fp_SetLVSecurity()
        Catch ex As CustomException
            Me.Close()
            Exit Sub
        End Try
        gp_cnGlobal(True)
        gp_SetTabs(TabControl1)
        dateFrom.Value = Today
        dateTo.Value = Today
        fp_MakeLogDataTables()
        fp_SetModulesForDropDown()
        fp_SetUserForDropDown()
        ' The saved defaults are no filter, a one-month period and empty action, module and user
        ' filters.
        cmbViewBy.Text = gf_GetRegSetting("BQ90", Me.Name, "ViewBy", "None")
        cmbTimeFrame.Text = gf_GetRegSetting("BQ90", Me.Name, "TimeFrame", "Month")
        cmbAction.Text = gf_GetRegSetting("BQ90", Me.Name, "Action", "")
        cmbModule.Text = gf_GetRegSetting("BQ90", Me.Name, "Module", "")
        cmbUser.Text = gf_GetRegSetting("BQ90", Me.Name, "User", "")

        ' A saved date is applied only if it is non-empty and parses as a date. Otherwise the
        ' picker keeps Today from above.
        ldtm = ""
        ldate = Today
        ldtm = gf_GetRegSetting("BQ90", Me.Name, "DateFrom", "")
        If ldtm <> "" Then
            If IsDate(ldtm) Then
                ldate = ldtm
                dateFrom.Value = CDate(ldate)
            End If
        End If

        ldtm = ""
        ldate = Today
        ldtm = gf_GetRegSetting("BQ90", Me.Name, "DateTo", "")
        If ldtm <> "" Then
            If IsDate(ldtm) Then
                ldate = ldtm
                dateTo.Value = CDate(ldate)
            End If
        End If
        lp_ReadFromFile()

    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. kSearch and kGo both run the same search, and
    ''' kRefresh rereads the log files with the current filters.
    ''' </summary>
    Private Sub utbMain_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbMain.ToolClick

        Select Case e.Tool.Key
            Case "kHelp"
                Try
                    gp_ShowHelp(192, Me)

                Catch ex As Exception

                    gp_ExceptionHandler(ex, False, True)
                End Try

            Case "kPrint"
                ' Only the SUPERVISOR user gets fs_Flag "True" in the report picker. After the
                ' dialog closes, gs_SelectedRptPath decides what to do: "" prints nothing and
                ' "GRID" opens a print preview of the grid.
                Dim lrptfrm As New frmSelectReport
                lrptfrm.fs_CallingForm = "FRMLOGVIEWER"
                If gs_UserID.ToUpper <> "SUPERVISOR" Then
                    lrptfrm.fs_Flag = CStr(False)
                Else
                    lrptfrm.fs_Flag = CStr(True)
                End If

                lrptfrm.ShowDialog()
                lrptfrm = Nothing
                Select Case gs_SelectedRptPath
                    Case "" 'Do not print
                        Exit Sub
                    Case "GRID" 'Printing the Grid
                        With grdLog
                            ' All grid events are switched off during the preview except
                            ' InitializePrintPreview, so only the page setup in
                            ' grdLog_InitializePrintPreview runs. Events are switched back on once
                            ' PrintPreview returns.
                            .EventManager.AllEventsEnabled = False
                            .EventManager.SetEnabled(GridEventIds.InitializePrintPreview, True)
                            Cursor.Current = Cursors.WaitCursor
                            .PrintPreview(.DisplayLayout)
                            .EventManager.AllEventsEnabled = True
                        End With
                End Select
                Cursor.Current = Cursors.Default

            Case "kDelete"
                lp_DeleteRow()

            Case "kClose"
                Me.Close()

            Case "kSearch"
                lp_StringSearch()

            Case "kAutofit"
                ' The Checked state is read from the tool itself, so the grid follows the button's
                ' current toggle state. ResizeAllColumns fits every column to the grid width, and
                ' None leaves the saved widths.
                Dim lbAutoFit As Boolean
                lbAutoFit = CType(Me.utbMain.Tools("kAutoFit"), StateButtonTool).Checked
                If lbAutoFit = True Then
                    grdLog.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
                Else
                    grdLog.DisplayLayout.AutoFitStyle = AutoFitStyle.None
                End If

            Case "kGo"
                lp_StringSearch()

            Case "kRefresh"
                lp_ReadFromFile()


            ' Selects every grid row, so that a following kDelete acts on all visible entries.
            Case "kSelectAll"
                Dim i As Integer
                For i = 0 To grdLog.Rows.Count - 1
                    grdLog.Rows(i).Selected = True
                Next i

        End Select

    End Sub


    ''' <summary>
    ''' Sets captions and widths for the columns created in fp_MakeLogDataTables, shows Status as a
    ''' centred image, and makes a click select the whole row. gp_GetPreferences is called last,
    ''' after these defaults are set.
    ''' </summary>
    Private Sub grdLog_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdLog.InitializeLayout
        Dim layout As UltraGridLayout
        Dim lumBand As UltraGridBand
        Dim c As UltraGridColumn

        layout = grdLog.DisplayLayout
        lumBand = layout.Bands(0)

        With lumBand
            .Columns("DateTime").Width = 150
            .Columns("Status").Width = 43
            .Columns("DateTime").Header.Caption = "     Date & Time"
            .Columns("DateTime").CellDisplayStyle = CellDisplayStyle.FullEditorDisplay
            .Columns("ModuleType").Header.Caption = "Module Type"
            .Columns("EntryID").Header.Caption = "Entry ID"

            c = lumBand.Columns("Status")
            c.Style = ColumnStyle.Image
            c.CellButtonAppearance.ImageHAlign = HAlign.Center
            c.CellButtonAppearance.ImageVAlign = VAlign.Middle

            c = Nothing
        End With

        lumBand = Nothing

        With layout
            .Override.CellClickAction = CellClickAction.RowSelect

        End With
        layout = Nothing

        gp_SetColorScheme(sender, True, False, True, False, 10, 0)

        ' SingleAutoDrag lets the user select rows by dragging as well as by clicking, so kDelete
        ' can work on a selection of more than one row.
        Me.grdLog.DisplayLayout.Bands(0).Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.SingleAutoDrag

        ' Empty rows are drawn below the data, so the grid still shows a ruled area when no log
        ' entries match.
        e.Layout.EmptyRowSettings.ShowEmptyRows = True

        gp_GetPreferences(Me.Name, grdLog, (grdLog.DisplayLayout.Bands(0).Columns.Count), False, False)
    End Sub

    ''' <summary>
    ''' Saves the window, toolbar and filter state that frmLogViewer_Load and lp_LoadForm read back.
    ''' </summary>
    Private Sub frmLogViewer_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' The form is restored from minimized first, so that the saved bounds are those of the
        ' normal window and not of the minimized one.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        ' Saved bounds are kept only for a normal window. A maximized window saves State "2" and
        ' leaves the last normal bounds in place.
        With Me
            If .WindowState <> FormWindowState.Maximized Then
                gf_SaveRegSetting("BQ90", .Name, "Top", .Top)
                gf_SaveRegSetting("BQ90", .Name, "Height", .Height)
                gf_SaveRegSetting("BQ90", .Name, "Width", .Width)
                gf_SaveRegSetting("BQ90", .Name, "Left", .Left)
                gf_SaveRegSetting("BQ90", .Name, "State", "0")
            ElseIf .WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting("BQ90", .Name, "State", "2")
            End If

            gf_SaveRegSetting("BQ90", .Name, "DockedPosition", utbMain.Toolbars(0).DockedPosition)
            gf_SaveRegSetting("BQ90", .Name, "ViewBy", CStr(cmbViewBy.Text.ToString))
            gf_SaveRegSetting("BQ90", .Name, "TimeFrame", cmbTimeFrame.Text)
            gf_SaveRegSetting("BQ90", .Name, "Action", cmbAction.Text)
            gf_SaveRegSetting("BQ90", .Name, "Module", cmbModule.Text)
            gf_SaveRegSetting("BQ90", .Name, "User", cmbUser.Text)
            ' Dates are saved as their display text. lp_LoadForm applies them only if IsDate
            ' accepts that text.
            gf_SaveRegSetting("BQ90", .Name, "DateFrom", CStr(dateFrom.Text.Trim))
            gf_SaveRegSetting("BQ90", .Name, "DateTo", CStr(dateTo.Text.Trim))
            gf_SaveRegSetting("BQ90", .Name, "AFC", CType(Me.utbMain.Tools("kAutoFit"), StateButtonTool).Checked)
        End With

        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds LogTable from the log files. It resolves the folder, picks the month files the time
    ''' frame needs, joins their text, splits it into fields, applies the view-by filter and then
    ''' the date filter through lp_AddToLogView. Any exception is passed to gp_ExceptionHandler, and
    ''' LogTable stays cleared.
    ''' </summary>
    Private Sub lp_ReadFromFile()

        Dim ldtRow As DataRow, lstreader As StreamReader
        Dim lstring As Object, lstr As String, lmodule As String
        Dim lstrline As Object, lstr1 As Object
        Dim lmth As String
        Dim I As Integer
        Dim devname As String
        Dim larrayMaster() As Object
        Dim sPath As String


        'Clear the datatale 
        LogTable.Clear()

        lstring = ""
        ' gs_NetLogPath is shared and cached. It is loaded from the MISC/LOGDIR_LOCATION setting
        ' only while blank. A configured folder that does not exist switches off gb_LogEvents and
        ' stops the read.
        If gs_NetLogPath.Trim = "" Then
            gs_NetLogPath = gf_GetSettings("MISC", "LOGDIR_LOCATION") & ""

            If gs_NetLogPath <> "" Then
                If Directory.Exists(gs_NetLogPath) = False Then
                    lstr = "BillQuick is unable to read the log file because the log file location" & vbCrLf
                    lstr += "specified in Global Settings does not exist. Please correct the log file location" & vbCrLf
                    lstr += "in the Global Settings screen. The current location specified is:" & vbCrLf & vbCrLf
                    lstr += gs_NetLogPath & vbCrLf
                    MsgBox(lstr, MsgBoxStyle.Information, "Problem with Log File Location")
                    gb_LogEvents = False
                    Exit Sub
                End If
            End If
        End If

        gs_NetLogPath += ""


        ' With no folder configured, a Jet database keeps its logs beside the database file. Any
        ' other provider needs the folder set in Global Settings.
        If gs_NetLogPath.Trim = "" Then
            'Get the data path
            If gs_DataProvider.ToUpper = "JET" Then
                gs_NetLogPath = IO.Path.GetDirectoryName(gs_DBDir)
            Else
                MsgBox("The log file location has not been specified. Please do so in Global Settings.", MsgBoxStyle.Information, "BillQuick")
                Exit Sub
            End If
        End If

        ' The file name prefix is the database file name for Jet, because Dir returns only the
        ' name part, and the catalog name for other providers.
        If gs_DataProvider.ToUpper = "JET" Then
            devname = Dir(gs_DBDir, FileAttribute.Normal)
        Else
            devname = gs_InitialCatalog
        End If


        Try

            If cmbTimeFrame.Text.Trim = "Month" Or cmbTimeFrame.Text.Trim = "Week" Or cmbTimeFrame.Text.Trim = "Day" Then

                ' The file name is the database name, then "_Log_BQ2008_", then the month with no
                ' leading zero, then the year. For a database file C:\Data\Firm.mdb in March 2008
                ' this gives C:\Data\Firm.mdb_Log_BQ2008_32008.txt. Month and Day read only the
                ' file for dateFrom's month; Week also reads the other month its days fall in.
                sPath = gs_NetLogPath & "\" & devname & "_Log" & "_BQ2008_" & Month(dateFrom.Value) & Year(dateFrom.Value) & ".txt"
                If File.Exists(sPath) = False Then
                    gp_ShowConfirmMessage("None of the logs found...", False)
                    Exit Sub
                End If
                lstreader = New StreamReader(sPath, System.Text.Encoding.Default)
                lstring = lstreader.ReadToEnd
                ' Week is the only time frame that can span two months. Each week bound that falls
                ' in another month adds that month's file, if it exists. With dateFrom on 04/02
                ' and a week from 03/30 to 04/05, the April file is read and then the March file
                ' is appended.
                If cmbTimeFrame.Text.Trim = "Week" Then
                    lp_weekSettings()
                    For Each ldWeekDay As Date In New Date() {weekdayStart, weekdayEnd}
                        If Month(ldWeekDay) <> Month(dateFrom.Value) Then
                            sPath = gs_NetLogPath & "\" & devname & "_Log" & "_BQ2008_" & Month(ldWeekDay) & Year(ldWeekDay) & ".txt"
                            If File.Exists(sPath) = True Then
                                lstreader.Close()
                                lstreader = New StreamReader(sPath, System.Text.Encoding.Default)
                                lstring = lstring & lstreader.ReadToEnd
                            End If
                        End If
                    Next
                End If


            ElseIf cmbTimeFrame.Text.Trim = "Custom" Then

                ' Custom reads one file per month, from dateFrom's month to dateTo's month, crossing
                ' year ends as needed, and joins them. Rows outside the range are dropped later in
                ' lp_AddToLogView. From 02/10 to 04/05 reads the files for months 2, 3 and 4.
                Dim ldMonth As Date = DateSerial(Year(dateFrom.Value), Month(dateFrom.Value), 1)
                Do While ldMonth <= CDate(dateTo.Value)
                    sPath = gs_NetLogPath & "\" & devname & "_Log" & "_BQ2008_" & Month(ldMonth) & Year(ldMonth) & ".txt"
                    If File.Exists(sPath) = True Then
                        lstreader = New StreamReader(sPath, System.Text.Encoding.Default)
                        lstring = lstring & lstreader.ReadToEnd
                        lstreader.Close()
                    End If
                    ldMonth = DateAdd(DateInterval.Month, 1, ldMonth)
                Loop
                If lstring.Trim = "" Then
                    gp_ShowConfirmMessage("None of the logs found...", False)
                    Exit Sub
                End If


            Else
                ' Year reads the files for months 1 to 12 of dateFrom's year and skips missing
                ' ones. For 2008 the names end in 12008 to 122008, because the month has no
                ' leading zero.
                For I = 1 To 12

                    lmth = I.ToString
                    sPath = gs_NetLogPath & "\" & devname & "_Log" & "_BQ2008_" & lmth & Year(dateFrom.Value) & ".txt"
                    If File.Exists(sPath) = True Then
                        lstreader = New StreamReader(sPath, System.Text.Encoding.Default)
                        lstring = lstring & lstreader.ReadToEnd
                        lstreader.Close()
                    End If
                Next
                If lstring.Trim = "" Then
                    gp_ShowConfirmMessage("None of the logs found...", False)
                    Exit Sub
                End If
            End If

            lstreader.Close()


            If lstring.Trim <> "" Then

                lstrline = lstring
                lstr1 = lstrline

                If lstr1.Trim <> "" Then
                    ' Each field in the log is followed by the separator made of a tilde, Chr(246)
                    ' and a tilde. Each record is five consecutive fields: date-time, user,
                    ' module, action and entry ID.
                    larrayMaster = Split(lstr1, "~" & Chr(246) & "~")
                End If

                ' Sets weekdayStart and weekdayEnd before the Week filter in lp_AddToLogView uses
                ' them.
                If cmbTimeFrame.Text.Trim = "Week" Then
                    lp_weekSettings()

                End If


                Select Case cmbViewBy.Text.Trim


                    Case "None"
                        ' The trailing separator leaves a final empty element, so the loop stops
                        ' one short of UBound. Two records give 11 elements with UBound 10, and
                        ' the loop visits I = 0 and 5. Line breaks between records stay at the
                        ' start of the next date field, and the Trim calls strip them.
                        For I = 0 To UBound(larrayMaster) - 1 Step 5

                            lp_AddToLogView(ldtRow, larrayMaster, I)

                        Next

                    Case "User"
                        For I = 0 To UBound(larrayMaster) - 1 Step 5

                            ' The user filter compares the log's user field with the selected
                            ' employee ID, with both trimmed.
                            If larrayMaster(I + 1).Trim = cmbUser.Text.Trim Then

                                lp_AddToLogView(ldtRow, larrayMaster, I)

                            End If


                        Next

                    Case "Module"
                        ' The module combo shows custom labels, but the log stores internal module
                        ' names, so the selected label is mapped back before comparing. The checks
                        ' run in order and a later match overrides an earlier one; for example,
                        ' the label plus " Control" becomes "Project Control" after the plain
                        ' Project check. Texts that match no label, such as "Invoice Review", are
                        ' compared as they are.
                        lmodule = cmbModule.Text.Trim
                        If lmodule <> "" Then
                            If gs_Employee_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Employee"
                            End If
                            If gs_Vendor_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Vendor"
                            End If
                            If gs_Project_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Project"
                            End If
                            If gs_Client_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Client"
                            End If
                            If gs_TimeEntry_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Time Entry"
                            End If
                            If gs_ExpenseLog_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Expense Log"
                            End If
                            If gs_Budget_Cuslabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Budget"
                            End If
                            If gs_Estimate_Cuslabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Estimate"
                            End If
                            If gs_ActivityCode_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Activity"
                            End If
                            If gs_ExpenseCode_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Expense"
                            End If

                            If gs_ClientContact_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Client Contact"
                            End If

                            If gs_Company_CusLabels(0) = cmbModule.Text.Trim Then
                                lmodule = "Company"
                            End If
                            If gs_Project_CusLabels(0) + " Control" = cmbModule.Text.Trim Then
                                lmodule = "Project Control"
                            End If

                            ' A " Group" entry is mapped by which label it contains. The tests run
                            ' in sequence, so when two labels both occur in the text, the later
                            ' test decides.
                            If InStr(cmbModule.Text.Trim, " Group") <> 0 Then
                                If InStr(cmbModule.Text.Trim, gs_Employee_CusLabels(0)) <> 0 Then
                                    lmodule = "Employee Group"
                                End If
                                If InStr(cmbModule.Text.Trim, gs_Vendor_CusLabels(0)) <> 0 Then
                                    lmodule = "Vendor Group"
                                End If
                                If InStr(cmbModule.Text.Trim, gs_Project_CusLabels(0)) <> 0 Then
                                    lmodule = "Project Group"
                                End If
                                If InStr(cmbModule.Text.Trim, gs_Client_CusLabels(0)) <> 0 Then
                                    lmodule = "Client Group"
                                End If
                                If InStr(cmbModule.Text.Trim, gs_ExpenseCode_CusLabels(0)) <> 0 Then
                                    lmodule = "Expense Group"
                                End If
                                If InStr(cmbModule.Text.Trim, gs_ActivityCode_CusLabels(0)) <> 0 Then
                                    lmodule = "Activity Group"
                                End If
                            End If
                        End If

                        For I = 0 To UBound(larrayMaster) - 1 Step 5
                            ' The comparison uses the raw module field, before lp_AddToLogViewNext
                            ' replaces internal names with labels for display.
                            If larrayMaster(I + 2).Trim = lmodule Then


                                lp_AddToLogView(ldtRow, larrayMaster, I)

                            End If

                        Next

                    Case "Action"
                        For I = 0 To UBound(larrayMaster) - 1 Step 5
                            If larrayMaster(I + 3).Trim = cmbAction.Text.Trim Then
                                lp_AddToLogView(ldtRow, larrayMaster, I)

                            End If
                        Next

                End Select

            End If

            ' The table is rebound after every read, so the grid's InitializeLayout settings are
            ' applied to the refilled data.
            grdLog.DataSource = LogTable


            If grdLog.Rows.Count > 0 Then
                gp_ResetStatusbar()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        End Try

    End Sub


    ''' <summary>
    ''' Defines the six grid columns. DateTime is typed so that the grid sorts and prints it as a
    ''' date. Status holds the bitmap chosen in lp_AddToLogViewNext, so its type is Object.
    ''' </summary>
    Private Sub fp_MakeLogDataTables()
        LogTable = New DataTable("LOGS")

        Dim ColumnsDateTime As New DataColumn("DateTime")
        Dim ColumnUsers As New DataColumn("User")
        Dim ColumnModulesType As New DataColumn("ModuleType")
        Dim ColumnAction As New DataColumn("Action")
        Dim ColumnEntryId As New DataColumn("EntryID")
        Dim ColumnStatus As New DataColumn("Status")

        ColumnsDateTime.DataType = Type.GetType("System.DateTime")
        ColumnUsers.DataType = Type.GetType("System.String")
        ColumnModulesType.DataType = Type.GetType("System.String")
        ColumnAction.DataType = Type.GetType("System.String")
        ColumnEntryId.DataType = Type.GetType("System.String")
        ColumnStatus.DataType = Type.GetType("System.Object")

        LogTable.Columns.Add(ColumnsDateTime)
        LogTable.Columns.Add(ColumnUsers)
        LogTable.Columns.Add(ColumnModulesType)
        LogTable.Columns.Add(ColumnAction)
        LogTable.Columns.Add(ColumnEntryId)
        LogTable.Columns.Add(ColumnStatus)

    End Sub

    ''' <summary>
    ''' Changing the view only switches which filter control is shown. The reload happens in
    ''' cmbAction_ValueChanged, which also handles cmbViewBy.
    ''' </summary>
    Private Sub cmbViewBy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.TextChanged
        lp_ViewChange()
    End Sub

    ''' <summary>
    ''' The first twelve entries are the custom labels that lp_ReadFromFile maps back to internal
    ''' module names. The fixed-text entries are compared with the log as they are. The " Group" and
    ''' " Control" entries are built from the same labels that the Module filter tests for.
    ''' </summary>
    Private Sub fp_SetModulesForDropDown()
        cmbModule.Items.Add(gs_Employee_CusLabels(0))
        cmbModule.Items.Add(gs_Vendor_CusLabels(0))
        cmbModule.Items.Add(gs_Client_CusLabels(0))
        cmbModule.Items.Add(gs_Project_CusLabels(0))
        cmbModule.Items.Add(gs_TimeEntry_CusLabels(0))
        cmbModule.Items.Add(gs_ExpenseLog_CusLabels(0))
        cmbModule.Items.Add(gs_Budget_Cuslabels(0))
        cmbModule.Items.Add(gs_Estimate_Cuslabels(0))
        cmbModule.Items.Add(gs_ActivityCode_CusLabels(0))
        cmbModule.Items.Add(gs_ExpenseCode_CusLabels(0))
        cmbModule.Items.Add(gs_Company_CusLabels(0))
        cmbModule.Items.Add(gs_ClientContact_CusLabels(0))
        cmbModule.Items.Add("Invoice Review")
        cmbModule.Items.Add("Billing Review")

        cmbModule.Items.Add("Payment")
        cmbModule.Items.Add("Manual Invoice")
        cmbModule.Items.Add("Expense Fee Schedule")
        cmbModule.Items.Add("Service Fee Schedule")
        cmbModule.Items.Add("Billing Schedule")
        cmbModule.Items.Add("Currency Manager")
        cmbModule.Items.Add("Terms")
        cmbModule.Items.Add("Settings")
        cmbModule.Items.Add("Currency Manager")

        cmbModule.Items.Add(gs_Client_CusLabels(0) & " Group")
        cmbModule.Items.Add(gs_Employee_CusLabels(0) & " Group")
        cmbModule.Items.Add(gs_Vendor_CusLabels(0) & " Group")
        cmbModule.Items.Add(gs_Project_CusLabels(0) & " Group")

        cmbModule.Items.Add(gs_ActivityCode_CusLabels(0) & " Group")
        cmbModule.Items.Add(gs_ExpenseCode_CusLabels(0) & " Group")

        cmbModule.Items.Add("Security")
        cmbModule.Items.Add("Credit Memo")
        cmbModule.Items.Add("Retainer History")
        cmbModule.Items.Add(gs_Project_CusLabels(0) & " Control")

        cmbModule.Items.Add("Login")

    End Sub


    ''' <summary>
    ''' Fills cmbUser with employees flagged as users, ordered by ID, and adds a SUPERVISOR row that
    ''' exists only in this DataSet, not in the Employee table. Its EmployeeID is what the User
    ''' filter compares against the log's user field.
    ''' </summary>
    Private Sub fp_SetUserForDropDown()
        Dim lcomm As OleDbDataAdapter

        Dim ds As New DataSet
        Try
            Dim lsSQL As String = "Select EmployeeID,EmpFName,EmpLName,EmpTitle FROM Employee WHERE BQUser=-1 ORDER BY EmployeeID;"

            lcomm = New OleDbDataAdapter(lsSQL, cnGlobal)
            If ds.Tables("Employee") IsNot Nothing Then
                ds.Tables("Employee").Rows.Clear()
            End If
            lcomm.Fill(ds, "Employee")

            'Add the super user
            Dim ldr As DataRow = ds.Tables("Employee").NewRow()
            ldr("EmployeeID") = "SUPERVISOR"
            ldr("EmpLName") = "Account"
            ldr("EmpFName") = "Built-in"
            ldr("EmpTitle") = "Admin"

            'Add that row to the table
            ds.Tables("Employee").Rows.Add(ldr)


            'Bind the combo to the table
            cmbUser.DataSource = ds.Tables("Employee")


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        End Try
    End Sub


    ''' <summary>
    ''' Column keys here must match the field names selected in fp_SetUserForDropDown.
    ''' </summary>
    Private Sub cmbUser_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbUser.InitializeLayout
        Dim lumBand As UltraGridBand


        gp_SetGridlayout(e, False)

        lumBand = cmbUser.DisplayLayout.Bands(0)

        With lumBand
            With .Columns("EmployeeID")
                .Header.Caption = "ID"
                .Width = 80
            End With

            With .Columns("EmpLName")
                .Header.Caption = "Last Name"
                .Width = 80
            End With

            With .Columns("EmpFName")
                .Header.Caption = "First Name"
                .Width = 80
            End With
            With .Columns("EmpTitle")
                .Header.Caption = "Title"
                .Width = 100
            End With
        End With
        lumBand = Nothing
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Applies the date filter for the current time frame and passes matching records on to
    ''' lp_AddToLogViewNext. Month adds every record from the file that was read, and Day keeps only
    ''' those on dateFrom's date. Custom keeps records from dateFrom up to, but not including,
    ''' midnight after dateTo, so a dateTo of 04/05 includes all of 04/05 and stops before 04/06
    ''' 00:00.
    ''' </summary>
    Private Sub lp_AddToLogView(ByRef dtRow As DataRow, ByRef MyDataArray As Object, ByRef I As Integer)
        Dim lstr As String

        lstr = cmbTimeFrame.Text.Trim

        If lstr = "Month" Then
            lp_AddToLogViewNext(dtRow, MyDataArray, I)

        ElseIf lstr = "Week" Then
            ' Both bounds are inclusive. weekdayEnd is one second before the next week starts, so
            ' the last day is covered up to 23:59:59.
            If MyDataArray(I + 0) >= weekdayStart And MyDataArray(I + 0) <= weekdayEnd Then
                lp_AddToLogViewNext(dtRow, MyDataArray, I)
            End If


        ElseIf lstr = "Day" Then
            If CDate(MyDataArray(I + 0).Trim).Date = CDate(dateFrom.Value).Date Then
                lp_AddToLogViewNext(dtRow, MyDataArray, I)
            End If

        ElseIf lstr = "Custom" Then
            If MyDataArray(I + 0) >= dateFrom.Value And MyDataArray(I + 0) < DateAdd(DateInterval.Day, 1, CDate(dateTo.Value)) Then
                lp_AddToLogViewNext(dtRow, MyDataArray, I)
            End If

        ElseIf lstr = "Year" Then
            If MyDataArray(I + 0) >= CDate("01/01/" & Year(dateFrom.Value)) And MyDataArray(I + 0) <= CDate("12/31/" & Year(dateFrom.Value)) Then
                lp_AddToLogViewNext(dtRow, MyDataArray, I)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Creates one LogTable row from the five fields at MyDataArray(I) to MyDataArray(I + 4),
    ''' translating the module name and choosing a Status icon from the action.
    ''' </summary>
    Private Sub lp_AddToLogViewNext(ByRef dtRow As DataRow, ByRef MyDataArray As Object, ByRef I As Integer)

        dtRow = LogTable.NewRow
        dtRow("DateTime") = MyDataArray(I + 0)
        dtRow("User") = MyDataArray(I + 1)
        ' Each internal name is swapped for its label in a single pass, longer names first, so a
        ' swapped label is never matched again. The translated text is also written back into
        ' MyDataArray.
        MyDataArray(I + 2) = System.Text.RegularExpressions.Regex.Replace(CStr(MyDataArray(I + 2)), "Client Contact|Expense Log|Time Entry|Employee|Vendor|Project|Client|Budget|Estimate|Activity|Expense|Company", AddressOf fp_ModuleLabel)
        dtRow("ModuleType") = MyDataArray(I + 2)
        dtRow("Action") = MyDataArray(I + 3)
        dtRow("EntryID") = MyDataArray(I + 4)

        ' Delete gets an exclamation icon; Reverse, Started and Stopped get an error icon; Bill
        ' gets the Windows logo; and every other action gets an information icon.
        If MyDataArray(I + 3).Trim = "Delete" Then
            dtRow("Status") = System.Drawing.SystemIcons.Exclamation.ToBitmap

        ElseIf MyDataArray(I + 3).Trim = "Reverse" Or MyDataArray(I + 3).Trim = "Started" Or MyDataArray(I + 3).Trim = "Stopped" Then
            dtRow("Status") = System.Drawing.SystemIcons.Error.ToBitmap

        ElseIf MyDataArray(I + 3).Trim = "Bill" Then
            dtRow("Status") = System.Drawing.SystemIcons.WinLogo.ToBitmap

        Else
            dtRow("Status") = System.Drawing.SystemIcons.Information.ToBitmap
        End If

        LogTable.Rows.Add(dtRow)

    End Sub

    ''' <summary>
    ''' Called once for each regex match in lp_AddToLogViewNext. It returns the first custom label
    ''' for the matched internal module name, and otherwise falls back to the matched text.
    ''' </summary>
    Private Function fp_ModuleLabel(ByVal aoMatch As System.Text.RegularExpressions.Match) As String
        Select Case aoMatch.Value
            Case "Employee" : Return gs_Employee_CusLabels(0)
            Case "Vendor" : Return gs_Vendor_CusLabels(0)
            Case "Project" : Return gs_Project_CusLabels(0)
            Case "Client" : Return gs_Client_CusLabels(0)
            Case "Time Entry" : Return gs_TimeEntry_CusLabels(0)
            Case "Expense Log" : Return gs_ExpenseLog_CusLabels(0)
            Case "Budget" : Return gs_Budget_Cuslabels(0)
            Case "Estimate" : Return gs_Estimate_Cuslabels(0)
            Case "Activity" : Return gs_ActivityCode_CusLabels(0)
            Case "Expense" : Return gs_ExpenseCode_CusLabels(0)
            Case "Client Contact" : Return gs_ClientContact_CusLabels(0)
            Case "Company" : Return gs_Company_CusLabels(0)
        End Select
        Return aoMatch.Value
    End Function

    ''' <summary>
    ''' Sets weekdayStart to the first day of dateFrom's week and weekdayEnd to one second before
    ''' the following week. The week starts on Monday only if the WEEK/WEEKBEGINDAY setting is
    ''' exactly "MONDAY"; otherwise it starts on Sunday.
    ''' </summary>
    Private Sub lp_weekSettings()
        Dim lifirstday As Integer
        Dim lsfirstday As String

        lifirstday = 1
        lsfirstday = gf_GetSettings("WEEK", "WEEKBEGINDAY")

        If Trim(lsfirstday) = "" Then
            lsfirstday = "SUNDAY"
        End If

        Select Case lsfirstday
            Case "MONDAY"
                lifirstday = 2


            Case Else
                lifirstday = 1


        End Select

        ' Weekday counts Sunday as 1. For Wednesday 03/12/2008, Weekday is 4: with a Sunday start
        ' the offset is -4 + 1 = -3, giving 03/09 to 03/15 23:59:59, and with a Monday start it is
        ' -4 + 2 = -2, giving 03/10 to 03/16 23:59:59.
        weekdayStart = DateAdd("d", -Weekday(dateFrom.Value) + lifirstday, CDate(dateFrom.Value))
        weekdayEnd = DateAdd(DateInterval.Second, -1, DateAdd(DateInterval.Day, 7, weekdayStart))

    End Sub

    ''' <summary>
    ''' Updates the date labels first, so that the visible pickers match the new time frame, and
    ''' then reloads. Exceptions from the reload are ignored here.
    ''' </summary>
    Private Sub cmbTimeFrame_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTimeFrame.ValueChanged
        lp_TimeFrameChange()
        Try
            lp_ReadFromFile()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Does nothing while the search box is empty. Otherwise it reports when fp_FindRow finds no
    ''' matching row.
    ''' </summary>
    Private Sub lp_StringSearch()
        Dim lb_active As Boolean, lb_found As Boolean

        lb_active = CType(Me.utbMain.Tools("kSearch"), TextBoxTool).Text = ""

        If lb_active = True Then
            Exit Sub
        End If

        lb_found = fp_FindRow()

        If lb_found = False Then
            MessageBox.Show("It does not appear listed in the currently viewable list...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    ''' <summary>
    ''' Searches the EntryID, User, ModuleType and Action columns for the search box text. With an
    ''' empty grid, nothing is returned explicitly, so the function returns False, the default for
    ''' Boolean.
    ''' </summary>
    Private Function fp_FindRow() As Boolean

        Try

            If grdLog.Rows.Count >= 1 Then _
                     Return gp_FindRow(grdLog, CType(Me.utbMain.Tools("kSearch"), TextBoxTool), "EntryID", "User", "ModuleType", "Action", "")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes each selected grid entry from its month's log file. The file is read whole and
    ''' deleted, then rewritten by appending every record from the same month and year whose
    ''' timestamp differs from the selected row's. Any other record with exactly the same timestamp
    ''' is dropped as well. The view is reread at the end.
    ''' </summary>
    Private Sub lp_DeleteRow()
        Dim larrayMaster() As Object
        Dim SDirectory As String

        Dim lstreader As StreamReader, larrstring As Object
        Dim lstr As Object, lstrline As String, lstr1 As Object
        Dim LCntr As Integer

        Dim ldelrow As UltraGridRow, idx As Integer
        Dim lswriter As StreamWriter
        Dim ls_file As String

        Cursor.Current = Cursors.WaitCursor
        'Exit if there are no items in the grid
        If grdLog.Rows.Count = 0 Then
            Exit Sub
        End If

        If grdLog.Selected.Rows.Count < 1 Then
            MessageBox.Show("Please select a row for deletion...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Ask if the user really wants to delete this
        If MessageBox.Show("Are you sure you want to delete the selected log entry ?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        For Each ldelrow In grdLog.Selected.Rows

            idx = ldelrow.Index
            larrstring = ""

            ' For providers other than Jet, the folder comes from gs_NetLogPath or the
            ' MISC/LOGDIR_LOCATION setting. The database name part of the file name follows the
            ' same provider rule as in lp_ReadFromFile.
            If gs_DataProvider.ToUpper <> "JET" Then
                If gs_NetLogPath.Trim = "" Then
                    gs_NetLogPath = gf_GetSettings("MISC", "LOGDIR_LOCATION")
                End If
                gs_directory = gs_NetLogPath & ""
                If gs_directory.Trim = "" Then
                    MessageBox.Show("Use Global Settings screen to select the location for log events file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                gs_DBName = gs_InitialCatalog
            Else
                gs_DBName = Dir(gs_DBDir, FileAttribute.Normal)
            End If


            ' The month file is chosen from the selected row's DateTime cell. A row from March
            ' 2008 maps to the file name ending in _32008.txt.
            lstrline = gs_directory & "\" & gs_DBName & "_Log" & "_BQ2008_" & Month(grdLog.Rows.Item(idx).Cells("DateTime").Value) & Year(grdLog.Rows.Item(idx).Cells("DateTime").Value) & ".txt"

            If File.Exists(lstrline) = False Then
                gp_ShowConfirmMessage("Log file not found...", True)
                Exit Sub
            End If

            lstreader = New StreamReader(lstrline, System.Text.Encoding.Default)

            larrstring = lstreader.ReadToEnd

            lstreader.Close()


            If larrstring.Trim <> "" Then

                File.Delete(lstrline)

                lstr = larrstring
                lstr1 = lstr

                If lstr1.Trim <> "" Then
                    larrayMaster = Split(lstr1, "~" & Chr(246) & "~")
                End If

                larrstring = ""

                SDirectory = gs_directory
                ls_file = gs_DBName
                ls_file = ls_file & "_Log_BQ2008_" & Month(grdLog.Rows.Item(idx).Cells("DateTime").Value) & Year(grdLog.Rows.Item(idx).Cells("DateTime").Value) & ".txt"

                Try
                    ' Opening in append mode creates a new file, because the old one was deleted
                    ' just above.
                    lswriter = New StreamWriter(SDirectory & "\" & ls_file, True, System.Text.Encoding.Default)
                Catch ex As Exception
                End Try

                For LCntr = 0 To UBound(larrayMaster) - 1 Step 5

                    If CDate(larrayMaster(LCntr + 0).Trim) <> grdLog.Rows.Item(idx).Cells("DateTime").Value And Month(larrayMaster(LCntr + 0).Trim) = Month(grdLog.Rows.Item(idx).Cells("DateTime").Value) And Year(larrayMaster(LCntr + 0).Trim) = Year(grdLog.Rows.Item(idx).Cells("DateTime").Value) Then
                        ' Each kept record is written back as five trimmed fields, each followed
                        ' by the separator, with one record per line. This matches the format that
                        ' lp_ReadFromFile splits.
                        larrstring = larrayMaster(LCntr + 0).Trim & "~" & Chr(246) & "~" & larrayMaster(LCntr + 1).Trim & "~" & Chr(246) & "~" & larrayMaster(LCntr + 2).Trim & "~" & Chr(246) & "~" & larrayMaster(LCntr + 3).Trim & "~" & Chr(246) & "~" & larrayMaster(LCntr + 4).Trim & "~" & Chr(246) & "~"
                        Try
                            lswriter.WriteLine(larrstring)
                        Catch ex As Exception

                        End Try

                    End If

                Next
                lswriter.Close()
            End If

        Next

        'Refresh the list when done
        lp_ReadFromFile()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows only the filter combo that matches the view and sets the shared label's text. Panel1
    ''' moves to x = 336 when a combo is visible and back to x = 110 when the view is None.
    ''' </summary>
    Private Sub lp_ViewChange()

        Select Case cmbViewBy.Text.Trim
            Case "None"
                lblUserModuleAction.Visible = False
                cmbModule.Visible = False
                cmbAction.Visible = False
                cmbUser.Visible = False
                Panel1.Location = New System.Drawing.Point(110, 8)
            Case "User"
                lblUserModuleAction.Text = "User :"
                lblUserModuleAction.Visible = True
                cmbUser.Visible = True
                cmbAction.Visible = False
                cmbModule.Visible = False
                Panel1.Location = New System.Drawing.Point(336, 8)
            Case "Action"

                lblUserModuleAction.Text = "Action :"
                lblUserModuleAction.Visible = True
                cmbAction.Visible = True
                cmbUser.Visible = False
                cmbModule.Visible = False
                Panel1.Location = New System.Drawing.Point(336, 8)
            Case "Module"
                lblUserModuleAction.Text = "Module :"
                lblUserModuleAction.Visible = True
                cmbModule.Visible = True
                cmbAction.Visible = False
                cmbUser.Visible = False
                Panel1.Location = New System.Drawing.Point(336, 8)
        End Select
    End Sub

    ''' <summary>
    ''' Only Custom uses dateTo. Every other time frame takes its period from dateFrom alone, which
    ''' the label "Period Incl:" reflects.
    ''' </summary>
    Private Sub lp_TimeFrameChange()

        Select Case Me.cmbTimeFrame.Text.Trim
            Case "Month", "Week", "Day", "Year"
                dateTo.Visible = False
                lblTo.Visible = False
                lblFrom.Text = "Period Incl:"

            Case "Custom"
                dateTo.Visible = True
                lblTo.Visible = True

                lblFrom.Text = "From :"

        End Select
    End Sub

    ''' <summary>
    ''' The SUPERVISOR user, or any user when security is off, gets delete and print. Other users
    ''' need both gi_LogViewerSec(0) and gi_MainSec(35) to be non-zero to read, or CustomException
    ''' is thrown to lp_LoadForm. Delete and print then follow gi_LogViewerSec(1) and
    ''' gi_LogViewerSec(2), enabling the toolbar tools and setting the flags to match.
    ''' </summary>
    Private Sub fp_SetLVSecurity()
        If gs_UserID.Trim.ToUpper = "SUPERVISOR" Or gb_SecurityOn = False Then
            Me.utbMain.Tools("kDelete").SharedProps.Enabled = True
            fbAllowDelete = True
            fbAllowPrint = True
        Else

            If gi_LogViewerSec(0) = 0 Or gi_MainSec(35) = 0 Then
                MessageBox.Show("You do not have permission to Log Viewer.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fbAllowRead = False
                Throw New CustomException()
            Else
                fbAllowRead = True
            End If

            If gi_LogViewerSec(1) = 0 Then
                grdLog.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False
                fbAllowDelete = False
                Me.utbMain.Tools("kDelete").SharedProps.Enabled = False
            Else
                grdLog.DisplayLayout.Override.AllowDelete = DefaultableBoolean.True
                fbAllowDelete = True
                Me.utbMain.Tools("kDelete").SharedProps.Enabled = True
            End If
            If gi_LogViewerSec(2) = 0 Then
                fbAllowPrint = False
                Me.utbMain.Tools("kPrint").SharedProps.Enabled = False
            Else
                fbAllowPrint = True
                Me.utbMain.Tools("kPrint").SharedProps.Enabled = True
            End If

        End If
    End Sub

    Private Sub frmLogViewer_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        gp_ResetStatusbar()
    End Sub

    ''' <summary>
    ''' Sets up the preview opened by kPrint. The header carries today's date, the dialog is 95
    ''' percent of the main form's size at offset 10,10, and pages print in landscape with all
    ''' columns fitted to one page width.
    ''' </summary>
    Private Sub grdLog_InitializePrintPreview(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelablePrintPreviewEventArgs) Handles grdLog.InitializePrintPreview

        e.DefaultLogicalPageLayoutInfo.PageHeader = "Event Logs Screen View - Printed on:" & Today
        e.DefaultLogicalPageLayoutInfo.PageFooter = "Copyright 2008 BRINOMEX Software Inc."
        e.DefaultLogicalPageLayoutInfo.PageHeaderAppearance.FontData.Bold = DefaultableBoolean.True
        e.PrintPreviewSettings.DialogWidth = CInt(frmMain.DefInstance.Width * 0.95)
        e.PrintPreviewSettings.DialogHeight = CInt(frmMain.DefInstance.Height * 0.95)
        e.PrintPreviewSettings.DialogTop = 10
        e.PrintPreviewSettings.DialogLeft = 10
        e.DefaultLogicalPageLayoutInfo.PageHeaderBorderStyle = UIElementBorderStyle.None
        e.DefaultLogicalPageLayoutInfo.PageFooterBorderStyle = UIElementBorderStyle.None
        e.PrintPreviewSettings.Zoom = 1.0
        e.PrintDocument.DefaultPageSettings.Landscape = True
        e.DefaultLogicalPageLayoutInfo.FitWidthToPages = 1

    End Sub

    ''' <summary>
    ''' A change to any filter value, including the view-by choice, reloads the logs. Exceptions are
    ''' ignored so that a bad read does not interrupt editing.
    ''' </summary>
    Private Sub cmbAction_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAction.ValueChanged, cmbViewBy.ValueChanged, cmbUser.ValueChanged, cmbModule.ValueChanged
        Try
            lp_ReadFromFile()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Changing either date reloads. dateTo affects the result only under Custom, but the reload
    ''' runs for both pickers.
    ''' </summary>
    Private Sub dateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dateFrom.ValueChanged, dateTo.ValueChanged
        Try
            lp_ReadFromFile()
        Catch ex As Exception

        End Try

    End Sub

End Class
