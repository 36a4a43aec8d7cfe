''' <summary>
''' Lets the user pick one report from a list that depends on which screen opened it, and leaves the
''' chosen report's file path in the shared gs_SelectedRptPath. The caller sets fs_CallingForm,
''' optionally fs_Flag and OkCancel before the form loads, because Load reads all three to build the
''' list and set up the toolbar. Load fills the two-column fdt_RptList, binds it to gridReportList
''' and makes a row active. Preview, OK or a double-click copy the active row's path out and close
''' the form; Close or Cancel clear it. The Print tool instead prints the active report directly
''' through gp_PrintReport after a printer dialog.
''' </summary>
Public Class frmSelectReport

	Public Sub New()
		MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Form Level Variable Declarations"
	''' <summary>
	''' Backing field for OkCancel. It is read only in Load, so the property must be set before the
	''' form is shown for the OK/Cancel toolbar layout to take effect.
	''' </summary>
	Private _okCancel As Boolean = False
	''' <summary>
	''' Name of the screen that opened this form. Load upper-cases it before matching, so the
	''' caller's casing does not matter. A name matching no case leaves the list with no rows, and
	''' Help treats only FRMCOMPANY specially.
	''' </summary>
	Friend fs_CallingForm As String
	''' <summary>
	''' Variant switch whose meaning depends on the caller: "2WEEK" for CALFRMTIMECARD, "EMP" for
	''' FRMEXPENSELOG, and a value converted to Boolean for FRMTIMECARD.
	''' </summary>
	Friend fs_Flag As String
	''' <summary>
	''' Report list bound to the grid. Column 0 holds the display name and column 1 holds the path,
	''' which every reader takes through Cells(1). Its columns are added in Load.
	''' </summary>
	Friend fdt_RptList As New DataTable
#End Region
    ''' <summary>
    ''' Chooses between the normal Preview/Print/Close toolbar and an OK/Cancel one. Both OK and
    ''' Preview end in cmdPreview_Click, so only the visible buttons differ.
    ''' </summary>
    Public Property OkCancel() As Boolean
        Get
            OkCancel = _okCancel
        End Get
        Set(ByVal Value As Boolean)
            _okCancel = Value
        End Set
    End Property
	''' <summary>
	''' A double-click on a row acts like the Preview or OK button and returns that row's path.
	''' </summary>
	Private Sub gridReportList_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridReportList.DoubleClickRow
		' Guards against a double-click on a grid with no rows, where there would be nothing to
		' hand back.
		If gridReportList.Rows.Count <= 0 Then
			Exit Sub
		End If

		cmdPreview_Click()
	End Sub

	''' <summary>
	''' Hands the active row's path to the caller through gs_SelectedRptPath and closes the form.
	''' The caller then opens that path, or treats the literal "GRID" row as a request to print the
	''' on-screen grid.
	''' </summary>
	Private Sub cmdPreview_Click()
		' Hiding the form and pumping messages first makes it disappear from the screen at once,
		' before the caller starts the possibly slow report work.
		Me.Visible = False
        System.Windows.Forms.Application.DoEvents()

		' Reads the path column (index 1), not the display name. Because Load always activates a
		' row, this normally has a row to read.
		gs_SelectedRptPath = gridReportList.ActiveRow.Cells(1).Value
		Me.Close()

	End Sub

	''' <summary>
	''' Applies the application's shared grid styling each time the grid lays itself out. The
	''' numeric arguments are passed through to gp_SetColorScheme unchanged.
	''' </summary>
	Private Sub gridReportList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridReportList.InitializeLayout
		gp_SetColorScheme(sender, True, False, True, True, 10, 0)
	End Sub

	''' <summary>
	''' Saves the form's window placement under the form's name so it can be restored next time.
	''' Position and size are saved only when the form is not maximized.
	''' </summary>
	Private Sub frmSelectReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A minimized window is first set back to Normal, so the bounds read below are those of
        ' the restored window rather than of the minimized one.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        ' In the normal state the four bounds are saved with State "0". A maximized form saves
        ' only State "2", which leaves the last normal bounds in place for when it is
        ' un-maximized.
        If Me.WindowState <> FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)

            gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)

            gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)

            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)

            gf_SaveRegSetting("BQ90", Me.Name, "State", "0")

        ElseIf Me.WindowState = FormWindowState.Maximized Then

            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If
	End Sub

	''' <summary>
	''' Builds the report list for the calling screen, binds it to the grid, picks the starting row
	''' and sets up the toolbar. The first row added in each case becomes the default choice.
	''' </summary>
	Private Sub frmSelectReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim li_VPos, li_HPos As Short
 
		Dim dr_temp As DataRow
		Dim lb_TempCount As Integer

		'get the position for this form
		li_VPos = (frmMain.DefInstance.Height - Me.Height) / 2
		li_HPos = (frmMain.DefInstance.Width - Me.Width) / 2

		' Starts with no selection, so gs_SelectedRptPath stays empty unless a row is later
		' previewed or OK'd.
		gs_SelectedRptPath = ""

		' Adds the columns once per load. Column order matters because the rest of the form reads
		' the path by index 1.
		fdt_RptList.Columns.Add("ReportName", Type.GetType("System.String"))
		fdt_RptList.Columns.Add("ReportPath", Type.GetType("System.String"))

        ' Each case adds rows in display order and often hides the Print tool, which leaves
        ' Preview as the only way to run a report for that caller.
        Select Case UCase(fs_CallingForm)
            Case "FRMCLIENT"

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Client Master File Detailed List"
                dr_temp(1) = gs_ReportDir & "Client\Client List(detail).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Client Master File List"
                dr_temp(1) = gs_ReportDir & "Client\Client List.rpt"
                fdt_RptList.Rows.Add(dr_temp)

            ' The weekly time card file depends on the configured first day of the week, the other
            ' reports are fixed, and the screen-grid option is the second row.
            Case "FRMTIMECARD"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Employee Weekly Time Card (Week View)"

                Dim gs_Temp As String
                Dim gs_temp1 As String
                Dim gs_temp2 As String
                ' An empty or blank setting falls back to SUNDAY. The value is not trimmed before
                ' the Select, so one with surrounding spaces also lands in Case Else.
                gs_temp1 = GetRegistrySettings.gf_GetSettings("WEEK", "WEEKBEGINDAY")
                If Trim(gs_temp1) = "" Then
                    gs_Temp = "SUNDAY"
                Else
                    gs_Temp = gs_temp1
                End If
                ' Maps the week's first day to a numbered file. For example WEDNESDAY gives
                ' "Weekview Timecard4.rpt", while SUNDAY or any unrecognised value gives the
                ' unnumbered "Weekview Timecard.rpt".
                Select Case gs_Temp
                    Case "MONDAY"
                        gs_temp2 = "TimeExpense\Weekview Timecard2.rpt"
                    Case "TUESDAY"
                        gs_temp2 = "TimeExpense\Weekview Timecard3.rpt"
                    Case "WEDNESDAY"
                        gs_temp2 = "TimeExpense\Weekview Timecard4.rpt"
                    Case "THURSDAY"
                        gs_temp2 = "TimeExpense\Weekview Timecard5.rpt"
                    Case "FRIDAY"
                        gs_temp2 = "TimeExpense\Weekview Timecard6.rpt"
                    Case "SATURDAY"
                        gs_temp2 = "TimeExpense\Weekview Timecard7.rpt"
                    Case Else
                        gs_temp2 = "TimeExpense\Weekview Timecard.rpt"
                End Select
                dr_temp(1) = gs_ReportDir & gs_temp2

                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Print as Shown on Screen"
                ' "GRID" is stored in place of a file path. It travels through gs_SelectedRptPath
                ' like any other path, and the caller tells it apart.
                dr_temp(1) = "GRID"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Employee Bi-Weekly Time Card"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(bi-weekly).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Employee Daily Time Card"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(daily).rpl"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Time Records with Start\Stop Time"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Records with Start and Stop Time.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Time Verification Report"
                dr_temp(1) = gs_ReportDir & "TimeExpense\Time Verification.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                'Time Verification Report with Memos
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Time Verification Report with Memos"
                dr_temp(1) = gs_ReportDir & "TimeExpense\Time Verification(with memo).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Time Records"
                dr_temp(1) = gs_ReportDir & "Project\project time records.rpl"
                fdt_RptList.Rows.Add(dr_temp)

                ' The activity summary row is added only when fs_Flag converts to True.
                If fs_Flag Then

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Project Time Summary by Activity"
                    dr_temp(1) = gs_ReportDir & "Project\Project Time Records(by emp-activity).rpt"
                    fdt_RptList.Rows.Add(dr_temp)
                End If

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Control Hours Comparison"
                dr_temp(1) = gs_ReportDir & "Project\Project Control Hours Comparison.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                ' Hides Print for this caller, so reports here are run through Preview.
                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            ' Calendar time card entry point. fs_Flag "2WEEK" decides which time card comes first
            ' and therefore becomes the default active row.
            Case "CALFRMTIMECARD"

                ' With "2WEEK" the bi-weekly card is first, followed by the weekly card, whose
                ' file depends on the week's first day as above.
                If fs_Flag = "2WEEK" Then


                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Employee Bi-Weekly Time Card "
                    dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(bi-weekly).rpt"
                    fdt_RptList.Rows.Add(dr_temp)

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Employee Weekly Time Card (Week View)"
                    Dim gs_Temp As String
                    Dim gs_temp1 As String
                    Dim gs_temp2 As String
                    ' Same week-start lookup as the FRMTIMECARD case. An empty setting gives
                    ' SUNDAY and the unnumbered file.
                    gs_temp1 = GetRegistrySettings.gf_GetSettings("WEEK", "WEEKBEGINDAY")
                    If Trim(gs_temp1) = "" Then
                        gs_Temp = "SUNDAY"
                    Else
                        gs_Temp = gs_temp1
                    End If

                    Select Case gs_Temp
                        Case "MONDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard2.rpt"
                        Case "TUESDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard3.rpt"
                        Case "WEDNESDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard4.rpt"
                        Case "THURSDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard5.rpt"
                        Case "FRIDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard6.rpt"
                        Case "SATURDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard7.rpt"
                        Case Else
                            gs_temp2 = "TimeExpense\Weekview Timecard.rpt"
                    End Select
                    dr_temp(1) = gs_ReportDir & gs_temp2

                    fdt_RptList.Rows.Add(dr_temp)

                Else

                    ' Any other flag puts the weekly card first and the bi-weekly card second.
                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Employee Weekly Time Card (Week View)"

                    Dim gs_Temp As String
                    Dim gs_temp1 As String
                    Dim gs_temp2 As String
                    gs_temp1 = GetRegistrySettings.gf_GetSettings("WEEK", "WEEKBEGINDAY")
                    If Trim(gs_temp1) = "" Then
                        gs_Temp = "SUNDAY"
                    Else
                        gs_Temp = gs_temp1
                    End If

                    Select Case gs_Temp
                        Case "MONDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard2.rpt"
                        Case "TUESDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard3.rpt"
                        Case "WEDNESDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard4.rpt"
                        Case "THURSDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard5.rpt"
                        Case "FRIDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard6.rpt"
                        Case "SATURDAY"
                            gs_temp2 = "TimeExpense\Weekview Timecard7.rpt"
                        Case Else
                            gs_temp2 = "TimeExpense\Weekview Timecard.rpt"
                    End Select
                    dr_temp(1) = gs_ReportDir & gs_temp2

                    fdt_RptList.Rows.Add(dr_temp)

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Employee Bi-Weekly Time Card "
                    dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(bi-weekly).rpt"
                    fdt_RptList.Rows.Add(dr_temp)

                End If

                ' The landscape bi-weekly card follows both orderings.
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Employee Bi-Weekly Time Card - Landscape"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(bi-weekly-lscape).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                ' The screen-grid option is offered only outside the two-week view.
                If fs_Flag <> "2WEEK" Then

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Print as Shown on Screen"
                    dr_temp(1) = "GRID"
                    fdt_RptList.Rows.Add(dr_temp)

                End If

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Employee Daily Time Card"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(daily).rpl"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Time Verification Report"
                dr_temp(1) = gs_ReportDir & "TimeExpense\Time Verification.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                'Time Verification Report with Memos
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Time Verification Report with Memos"
                dr_temp(1) = gs_ReportDir & "TimeExpense\Time Verification(with memo).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Time Records"
                dr_temp(1) = gs_ReportDir & "Project\project time records.rpl"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Time Summary by Activity"
                dr_temp(1) = gs_ReportDir & "Project\Project Time Records(by emp-activity).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                ' Print is hidden partway through the list. Toolbar visibility does not depend on
                ' the rows, so the remaining row is unaffected.
                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Control Hours Comparison"
                dr_temp(1) = gs_ReportDir & "Project\Project Control Hours Comparison.rpt"
                fdt_RptList.Rows.Add(dr_temp)

            ' Project screen: master file, transaction, expense, group, billing and time reports,
            ' previewed only.
            Case "FRMPROJECT"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Master File Detailed List"
                dr_temp(1) = gs_ReportDir & "Project\Project Master File(detail).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Account Transaction Details"
                dr_temp(1) = gs_ReportDir & "Billing\Account Transaction.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Time and Expense with Accounts"
                dr_temp(1) = gs_ReportDir & "Project\Project Account Details.rpt"
                fdt_RptList.Rows.Add(dr_temp)


                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Expense By Expense Code"
                dr_temp(1) = gs_ReportDir & "Project\Project Expense By Expense Code.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Groups"
                dr_temp(1) = gs_ReportDir & "Project\Project Groups.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Manager Billing Analysis"
                dr_temp(1) = gs_ReportDir & "Project\Project Manager Billing Analysis.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Time and Expense"
                dr_temp(1) = gs_ReportDir & "Project\Project Time & Expense.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Time Records"
                dr_temp(1) = gs_ReportDir & "Project\Project Time Records.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            ' Employee screen. The Print tool stays visible here, so these reports can be printed
            ' directly from the list.
            Case "FRMEMPLOYEE"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Employee Master File Detailed List"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Master File(detail).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Employee Performance"
                dr_temp(1) = gs_ReportDir & "Employee\Staff Performance Report(dd).rpt"
                fdt_RptList.Rows.Add(dr_temp)
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Employee Time Card Summary"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card Summary.rpt"
                fdt_RptList.Rows.Add(dr_temp)
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Employee Vacation Sick Holiday Comparison"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Vac Sick Holiday(Comparison).rpt"
                fdt_RptList.Rows.Add(dr_temp)
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Employee Groups"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Master File By Groups.rpt"
                fdt_RptList.Rows.Add(dr_temp)
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Employee Daily Time Card"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(daily).rpt"
                fdt_RptList.Rows.Add(dr_temp)
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Employee Monthly Time Card"
                dr_temp(1) = gs_ReportDir & "Employee\Employee Time Card(Monthly).rpt"
                fdt_RptList.Rows.Add(dr_temp)

            ' Estimate and budget screens each get their own small report set, with Print hidden.
            Case "FRMESTIMATE"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Estimate Details Report"
                dr_temp(1) = gs_ReportDir & "Budget\Estimate Details.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Estimate Details Report By Client"
                dr_temp(1) = gs_ReportDir & "Budget\Estimate.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMBUDG"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Budget Details Report"
                dr_temp(1) = gs_ReportDir & "Budget\Budget Details.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Budget Comparison Report"
                dr_temp(1) = gs_ReportDir & "Budget\Budget_Comparison.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Budget Comparision with Cost Rates"
                dr_temp(1) = gs_ReportDir & "Budget\BudgetComparisionCost.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMBILLSCHED"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Billing Schedule"
                dr_temp(1) = gs_ReportDir & "Billing\Billing Schedule.rpt"

                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMFEESCHEDEXP"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Expense Fee Schedule List"
                dr_temp(1) = gs_ReportDir & "Billing\Expense Fee Schedule List.rpt"

                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            ' Both rows point at the same file and differ only by display name.
            Case "FRMFEESCHED"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Fee Schedule List"
                dr_temp(1) = gs_ReportDir & "Billing\Fee Schedule List.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                'Fee Schedule List(with cost)
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Fee Schedule List(with cost)"
                dr_temp(1) = gs_ReportDir & "Billing\Fee Schedule List.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            ' Activity, expense, vendor, security, company, terms and currency screens keep the
            ' Print tool visible.
            Case "FRMACTIVITY"
                dr_temp = fdt_RptList.NewRow

				dr_temp(0) = "Acivity Code Master File Detailed List"
				dr_temp(1) = gs_ReportDir & "Activity\Activity Codes Master File.rpt"
				fdt_RptList.Rows.Add(dr_temp)

				dr_temp = fdt_RptList.NewRow
				dr_temp(0) = "Activity by Project Detailed List"
				dr_temp(1) = gs_ReportDir & "Activity\Activity  by Project.rpt"
				fdt_RptList.Rows.Add(dr_temp)

				dr_temp = fdt_RptList.NewRow
				dr_temp(0) = "Activity by Group"
				dr_temp(1) = gs_ReportDir & "Activity\Activity Code Groups.rpt"
				fdt_RptList.Rows.Add(dr_temp)



			Case "FRMEXPENSE"
				dr_temp = fdt_RptList.NewRow

				dr_temp(0) = "Expense Code Master File Detailed List"
                dr_temp(1) = gs_ReportDir & "Expense\Expense Codes.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Expense by Project Detailed List"
                dr_temp(1) = gs_ReportDir & "Project\Project Expense By Expense Code.rpt"
                fdt_RptList.Rows.Add(dr_temp)

				dr_temp = fdt_RptList.NewRow
				dr_temp(0) = "Expense by Group"
				dr_temp(1) = gs_ReportDir & "Expense\Expense Code Groups.rpt"
				fdt_RptList.Rows.Add(dr_temp)


            Case "VENDOR"
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Vendor List"
                dr_temp(1) = gs_ReportDir & "Employee\Vendor.rpt"
                fdt_RptList.Rows.Add(dr_temp)


            Case "FRMSECURITY"
				dr_temp = fdt_RptList.NewRow

				dr_temp(0) = "Security Details"
				dr_temp(1) = gs_ReportDir & "Security\Security(Details).rpt"
				fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Security Summary"
                dr_temp(1) = gs_ReportDir & "Security\Security(Summary).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Security Templates"
                dr_temp(1) = gs_ReportDir & "Security\SecurityTemplates.rpt"
                fdt_RptList.Rows.Add(dr_temp)
            Case "FRMCOMPANY"
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Company Information"
                dr_temp(1) = gs_ReportDir & "Company\Company_Information.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Company Licenses"
                dr_temp(1) = gs_ReportDir & "Company\Company_Licenses.rpt"
                fdt_RptList.Rows.Add(dr_temp)

            Case "FRMTERMS"
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Company Accounting Terms"
                dr_temp(1) = gs_ReportDir & "Company\Terms.rpt"
                fdt_RptList.Rows.Add(dr_temp)

            ' "EMP" puts the employee expense report first, making it the default. Any other flag
            ' puts the project expense report first, and the rest of the list is the same either
            ' way.
            Case "FRMEXPENSELOG"
                If fs_Flag = "EMP" Then

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Employee Expense Report"
                    dr_temp(1) = gs_ReportDir & "Employee\Employee Expenses.rpt"
                    fdt_RptList.Rows.Add(dr_temp)

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Project Expense Report"
                    dr_temp(1) = gs_ReportDir & "Project\Project Expense.rpt"
                    fdt_RptList.Rows.Add(dr_temp)


                Else

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Project Expense Report"
                    dr_temp(1) = gs_ReportDir & "Project\Project Expense.rpt"
                    fdt_RptList.Rows.Add(dr_temp)

                    dr_temp = fdt_RptList.NewRow
                    dr_temp(0) = "Employee Expense Report"
                    dr_temp(1) = gs_ReportDir & "Employee\Employee Expenses.rpt"
                    fdt_RptList.Rows.Add(dr_temp)

                End If

                ' Third row in both orderings: print the grid as shown on screen.
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Print as Shown on Screen"
                dr_temp(1) = "GRID"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Expense with Memo"
                dr_temp(1) = gs_ReportDir & "Project\Project Expense(with memo).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Expense by Expense Code"
                dr_temp(1) = gs_ReportDir & "Project\Project Expense by Expense Code.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            ' Billing review reports, followed by the screen-grid option.
            Case "FRMBILLREVIEW"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Billing Review Report with Details"
                dr_temp(1) = gs_ReportDir & "Billing\bill review details.rpl"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Billing Review Report (summary)"
                dr_temp(1) = gs_ReportDir & "Billing\bill review.rpl"
                fdt_RptList.Rows.Add(dr_temp)

                'Billing Review Report (with memos)
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Billing Review Report (with memos)"
                dr_temp(1) = gs_ReportDir & "Billing\Bill Review Details with Memos.rpl"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Print as Shown on Screen"
                dr_temp(1) = "GRID"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMINVOICEREV"

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Writeup Writedown Report"
                dr_temp(1) = gs_ReportDir & "Billing\WriteUpWriteDown (by project).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Gross Margin Report"
                dr_temp(1) = gs_ReportDir & "Billing\GrossMargin.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Print as Shown on Screen"
                dr_temp(1) = "GRID"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMRH"

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Account Transaction Details"
                dr_temp(1) = gs_ReportDir & "Billing\Account Transaction.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Client Retainer Summary"
                dr_temp(1) = gs_ReportDir & "Client\Client Retainer Summary.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Retainer History"
                dr_temp(1) = gs_ReportDir & "Payment\Retainer_History.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMWUD"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Write-Up/Write-Down by Project"
                dr_temp(1) = gs_ReportDir & "Billing\WriteUpWriteDown (by project).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Write-Up/Write-Down by Employee (Summary)"
                dr_temp(1) = gs_ReportDir & "Billing\WriteUpWriteDown (by employee)(Summary).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Write-Up/Write-Down by Employee (Details)"
                dr_temp(1) = gs_ReportDir & "Billing\WriteUpWriteDown (by employee)(Detail).rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMCURRENCYMULTIPLIER"
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Currency List"
                dr_temp(1) = gs_ReportDir & "Project\Currency.rpt"
                fdt_RptList.Rows.Add(dr_temp)

            ' The only choice here is the on-screen log grid. The Print tool is disabled on the
            ' toolbar and then hidden from this toolbar, leaving Preview, which returns "GRID".
            Case "FRMLOGVIEWER"
                TB.Tools("kPrint").SharedProps.Enabled = False

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Print Logs as Shown on Screen"
                dr_temp(1) = "GRID"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            ' Retainer invoice variants. The default row is chosen further down from
            ' gs_RetainerInvoiceDefault instead of by list order.
            Case "FRMRETAINERBILLING"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Retainer Invoice"
                dr_temp(1) = gs_ReportDir & "Payment\Retainer Invoice.rpt"
                fdt_RptList.Rows.Add(dr_temp)


                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Retainer Invoice (With Memo)"
                dr_temp(1) = gs_ReportDir & "Payment\Retainer Invoice with memo.rpr"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Retainer Invoice (Template-2)"
                dr_temp(1) = gs_ReportDir & "Payment\Retainer Invoice (Template-2).rpr"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMPROJECTJOURNAL"
                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Journal By Employee"
                dr_temp(1) = gs_ReportDir & "Project\Project Journal by Employee.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Journal by Project"
                dr_temp(1) = gs_ReportDir & "Project\Project Journal by Project.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow
                dr_temp(0) = "Project Journal by Type"
                dr_temp(1) = gs_ReportDir & "Project\Project Journal by Type.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False

            Case "FRMREVIEWER" 'time and expense review
                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Time and Expense Details"
                dr_temp(1) = gs_ReportDir & "TimeExpense\Time & Expense details.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Approved Time and expense"
                dr_temp(1) = gs_ReportDir & "TimeExpense\Approved TimeExpense.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                dr_temp = fdt_RptList.NewRow

                dr_temp(0) = "Un-Approved Time and Expense"
                dr_temp(1) = gs_ReportDir & "TimeExpense\UnApproved TimeExpense.rpt"
                fdt_RptList.Rows.Add(dr_temp)

                TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False
		End Select

		' Binding after all rows are added shows the full list at once. Row-select click action
		' makes a click pick the whole row instead of editing a cell.
		gridReportList.DataSource = fdt_RptList
		gridReportList.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
		' Makes the first row active so Preview, OK or Print has a row to act on even if the user
		' never clicks.
		gridReportList.ActiveRow = gridReportList.Rows(0)

		' Second pass for callers whose default is not the first row.
		Select Case UCase(fs_CallingForm)

			Case "FRMRETAINERBILLING"

				' Scans the rows for the one whose trimmed path equals gs_ReportDir joined with
				' gs_RetainerInvoiceDefault, then activates and selects it. With no match the
				' first row stays active.
				For lb_TempCount = 0 To gridReportList.Rows.Count - 1
					If gridReportList.Rows(lb_TempCount).Cells(1).Text.Trim = gs_ReportDir & gs_RetainerInvoiceDefault Then
						With gridReportList.Rows(lb_TempCount)
							.Activated = True
							.Selected = True
						End With
						' Stops at the first match, so if two rows had the same path the earlier
						' one would win.
						Exit For
					End If
				Next
				TB.Toolbars(0).Tools("kPrint").SharedProps.Visible = False
		End Select
		' In OK/Cancel mode the form acts as a picker. Print, Preview and Close are hidden, and OK
		' and Cancel take their place with the same effects as Preview and Close.
		If _okCancel Then
			TB.Tools("kOK").SharedProps.Visible = True
			TB.Tools("kCancel").SharedProps.Visible = True
			TB.Tools("kPrint").SharedProps.Visible = False
			TB.Tools("kPrev").SharedProps.Visible = False
			TB.Tools("kClose").SharedProps.Visible = False
		End If
	End Sub

	''' <summary>
	''' Routes toolbar clicks. Preview and OK return the active path, Close and Cancel return an
	''' empty path, and Print prints directly without closing the form.
	''' </summary>
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
		Select Case e.Tool.Key
			Case "kHelp"
                ' The company screen has its own help topic, and every other caller shares one.
                If fs_CallingForm.ToUpper() = "FRMCOMPANY" Then
                    gp_ShowHelp(226, Me)
                Else
                    gp_ShowHelp(9, Me)
                End If

            Case "kPrint"
                ' "PR" is passed as the print-or-preview mode to gp_PrintReport.
                fp_PrintOnly("PR")
            Case "kPrev", "kOK"
                cmdPreview_Click()
            Case "kClose", "kCancel"

                ' Same hide-then-close order as Preview, but the path is cleared so the caller
                ' sees no selection.
                Me.Visible = False
                System.Windows.Forms.Application.DoEvents()
                gs_SelectedRptPath = ""
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Prints the active row's report directly. It shows the printer dialog first and passes the
    ''' result to gp_PrintReport with empty formula arrays and PRorPV as the mode.
    ''' </summary>
    Private Sub fp_PrintOnly(ByRef PRorPV As String)
        Dim ls_Formula As String
        Dim lb_CRWMon As Boolean = False
        Dim ls_Printer As String
        Dim lvar_Frormula() As String
        Dim lvar_FValue() As String
        Dim ls_ReportName As String
        Dim ls_temp_ReportName As String

        ' With no active row the path becomes empty, which ends the method after the printer
        ' dialog has run.
        If Not gridReportList.ActiveRow Is Nothing Then
            ls_temp_ReportName = Trim(gridReportList.ActiveRow.Cells(1).Text)
        Else
            ls_temp_ReportName = ""
        End If

        With frmMain.DefInstance.PrtDialog
            .AllowPrintToFile = True
            .AllowSelection = True
            .AllowSomePages = False
            ' Fresh default settings are assigned before the dialog opens. The default printer's
            ' name is remembered so it can be compared after the user closes the dialog.
            .PrinterSettings = New System.Drawing.Printing.PrinterSettings()
            ls_Printer = .PrinterSettings.PrinterName ' Specifies the name of the printer device.
            .PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages
            ' Cancelling the dialog ends the method without printing.
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End With
        System.Windows.Forms.Application.DoEvents()
        ' Only a change of printer or of copy count is copied across. For example, picking 2
        ' copies on the default printer gives Copies 2, which is not 1, so the settings are copied
        ' and gb_UserPrinter is set to True. One copy on the same printer leaves both untouched.
        If (frmMain.DefInstance.PrtDialog.PrinterSettings.Copies = 1) And (frmMain.DefInstance.PrtDialog.PrinterSettings.PrinterName = ls_Printer) Then

        Else
            ' for Crystal Report
            gb_UserPrinter = True
            ' The dialog's settings are assigned to the frmMain printer component that the report
            ' printing uses, and Copies is then set again explicitly.
            frmMain.DefInstance.BillQuickPrinter.PrinterSettings = frmMain.DefInstance.PrtDialog.PrinterSettings
            frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Copies = frmMain.DefInstance.PrtDialog.PrinterSettings.Copies
        End If

        ' An empty path is checked only here, after the printer dialog, so a user with no active
        ' row still sees the dialog.
        If ls_temp_ReportName = "" Then Exit Sub

        ls_ReportName = ls_temp_ReportName

        ' Single-element formula name and value arrays are passed with a count of 0.
        ReDim lvar_Frormula(0)
        ReDim lvar_FValue(0)

        ' A wait cursor is shown while the report prints, and the default cursor is restored when
        ' the call returns.
        Cursor.Current = Cursors.WaitCursor
        Call gp_PrintReport(PRorPV, ls_ReportName, ls_Formula, 0, lvar_Frormula, lvar_FValue, "", lb_CRWMon, "", False)
        Cursor.Current = Cursors.Default
    End Sub
	''' <summary>
	''' Prints through gp_PrintReport after checking that at least one row is selected, using the
	''' same printer dialog and printer-settings copy as fp_PrintOnly.
	''' </summary>
	Private Sub cmdPrint_Click()
		Dim lb_CRWMon As Boolean
		Dim ls_Formula As String
		Dim ls_ReportName As String
		Dim ls_temp_ReportName As String

		' Any runtime error jumps to Err_Handler, which reports it and restores the cursor.
		On Error GoTo Err_Handler

        ' Checks the Selected row collection rather than ActiveRow, and warns the user if it is
        ' empty.
        If gridReportList.Selected.Rows.Count < 1 Then
            MessageBox.Show("Nothing selected.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim ls_Printer As String
        Dim lvar_Frormula() As String
        Dim lvar_FValue() As String

        With frmMain.DefInstance.PrtDialog
            .AllowPrintToFile = True
            .AllowSelection = True
            .AllowSomePages = False
            .PrinterSettings = New System.Drawing.Printing.PrinterSettings
            ls_Printer = .PrinterSettings.PrinterName ' Specifies the name of the printer device.
            .PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End With
        System.Windows.Forms.Application.DoEvents()
        ' Same rule as in fp_PrintOnly: settings are copied only when the copy count or the
        ' printer differs from the default.
        If (frmMain.DefInstance.PrtDialog.PrinterSettings.Copies = 1) And (frmMain.DefInstance.PrtDialog.PrinterSettings.PrinterName = ls_Printer) Then

        Else
            ' for Crystal Report
            gb_UserPrinter = True
            frmMain.DefInstance.BillQuickPrinter.PrinterSettings = frmMain.DefInstance.PrtDialog.PrinterSettings
            frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Copies = frmMain.DefInstance.PrtDialog.PrinterSettings.Copies
        End If


        ReDim lvar_Frormula(0)
        ReDim lvar_FValue(0)
        Cursor.Current = Cursors.WaitCursor
        Call gp_PrintReport(ls_temp_ReportName, ls_ReportName, ls_Formula, 0, lvar_Frormula, lvar_FValue, "", lb_CRWMon, "", False)
        Cursor.Current = Cursors.Default
        ' Exit Sub keeps the normal path from falling into the error handler below.
        Exit Sub
Err_Handler:
        ' Passes the error number, its text and this routine's name to gp_ErrHandler, then
        ' restores the cursor that may still show as busy.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmSelectReport_cmdPrint_Click", False, True)
        Cursor.Current = Cursors.Default

	End Sub

End Class
