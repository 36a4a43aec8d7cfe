' Hosts a Crystal Reports viewer and turns double-clicks on its pages into drill-downs from an
' invoice. A double-click is read through the clicked object's group path: in an invoice view
' (caption containing ".rpc") it opens the expense log or time card filtered to that invoice, or
' prints an account summary; in any other report it prints the invoice itself. Dates and project
' IDs for these views come from small scalar queries run through Get_Record on the shared
' connection cnGlobal. ShowExpenseLog and ShowTimeCard reuse or create the single default instance
' of their target form and show it only if the invoice filter leaves rows.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Public Class frmRptView

    ''' <summary>
    ''' Runs a parameterised query on the shared connection and returns the first column of every
    ''' non-null row joined with commas, e.g. rows "P1", null, "P2" give "P1,P2". With no usable
    ''' rows, or after an exception passed to the handler, the result is Nothing, which callers turn
    ''' into a String or Date implicitly.
    ''' </summary>
    Private Function Get_Record(ByVal cmdtext As String, ByVal ParamArray values() As Object)
        Try
            ' Left unassigned so that an empty result set returns Nothing; the first non-null
            ' value is stored without a leading comma.
            Dim l_Rsr As String
            Dim cmdm As New OleDb.OleDbCommand
            Dim rsm As OleDb.OleDbDataReader
            ' Called before the command is bound to cnGlobal; the shared connection is not closed
            ' here, only the reader and command.
            gp_cnGlobal(True)
            cmdm.Connection = cnGlobal
            cmdm.CommandType = CommandType.Text
            ' The registry value comes back as a string, defaulting to "90", and is converted to
            ' the integer timeout implicitly under Option Strict Off.
            cmdm.CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            cmdm.CommandText = cmdtext
            ' OleDb placeholders are positional, so values must be passed in the same order as the
            ' "?" marks in cmdtext.
            For Each l_Value As Object In values
                cmdm.Parameters.AddWithValue("?", l_Value)
            Next
            rsm = cmdm.ExecuteReader
            With rsm
                While rsm.Read
                    If Not IsDBNull(rsm(0)) Then
                        ' Separates the first value from later ones so the joined list has commas
                        ' only between values.
                        If l_Rsr = "" Then
                            l_Rsr = rsm(0)
                        Else
                            l_Rsr = l_Rsr & "," & rsm(0)
                        End If
                    End If
                End While
                .Close()
            End With
            rsm = Nothing
            cmdm.Dispose()
            cmdm = Nothing
            Return l_Rsr
        Catch e_General As Exception
            gp_ExceptionHandler(e_General, False, True)
        End Try
    End Function
    ''' <summary>
    ''' Opens the expense log filtered to one project, date range and invoice number. Either date
    ''' having an OLE Automation value of zero counts as "no date" and the call does nothing.
    ''' </summary>
    Public Sub ShowExpenseLog(ByVal Proj As String, ByVal Datefrom As Date, ByVal dateto As Date, ByVal invno As String)
        If Datefrom.ToOADate = 0 Then
            Exit Sub
        End If
        If dateto.ToOADate = 0 Then
            Exit Sub
        End If
        ' Only a form not yet loaded gets its MDI parent set and its auto-refresh toolbar button
        ' cleared; an open instance keeps its current settings.
        If frmMain.DefInstance.IsLoaded("frmExpLog", False) = False Then
            With frmExpLog.DefInstance
                .MdiParent = frmMain.DefInstance
                DirectCast(.TB.Tools.Item("kAutoRefresh"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            End With
        End If
        ' Lets pending window messages run before the filter controls are set.
        Application.DoEvents()
        With frmExpLog.DefInstance
            ' The view-by choice is the first custom project label, and "Custom" for the time
            ' frame makes the explicit date range apply.
            .cmbViewBy.Text = gs_Project_CusLabels(0)
            .cmbTimeFrame1.Text = "Custom"
            .dateFrom.Text = FormatDateTime(Datefrom, DateFormat.ShortDate)
            .dateTo.Text = FormatDateTime(dateto, DateFormat.ShortDate)
            .dateTo.Visible = True
            ' Both Value and Text are set so the combo shows and holds the same project.
            .cmbProj.Value = Proj
            .cmbProj.Text = Proj
            Try
                ' Every filter checkbox and submit option is cleared so the project, dates and
                ' invoice are the only criteria left before the refresh.
                .chkExpense.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkPS.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkEmp.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkEG.CheckState = System.Windows.Forms.CheckState.Unchecked

                .chkProj.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkPG.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkEmpMgr.CheckState = System.Windows.Forms.CheckState.Unchecked


                .chkSubmitStatus.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkEmpMgr.CheckState = System.Windows.Forms.CheckState.Unchecked

                .chkBillable.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkBillableNo.CheckState = System.Windows.Forms.CheckState.Unchecked

                .chkBilled.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkBilledNo.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkApproved.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkApprovedNo.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkSubmitStatus.CheckState = System.Windows.Forms.CheckState.Unchecked
                .optSubmittedB.Checked = False
                .optSubmittedN.Checked = False

                .chkPT.CheckState = System.Windows.Forms.CheckState.Unchecked

                ' The invoice column is unhidden because the row filter below is applied to it.
                .gridEl.DisplayLayout.Bands(0).Columns("InvoiceNumber").Hidden = False

                ' The refresh loads the rows first; the invoice filter is added afterwards and
                ' applies to what was loaded.
                .cmdRefresh_Click()

                ' Keeps only rows whose invoice number equals invno.
                .gridEl.Rows.ColumnFilters("InvoiceNumber").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, invno)

                ' When no row passes the filter the form is closed and disposed instead of shown,
                ' and the user gets a message.
                If .gridEl.Rows.FilteredInRowCount > 0 Then
                    .Show()
                    .BringToFront()
                Else
                    .Close()
                    .Dispose()
                    MsgBox("No Expense records are available for the selected Invoice.", MsgBoxStyle.Information, "BillQuick")
                End If
            Catch e As Exception
                gp_ExceptionHandler(e, False, True)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Time-card counterpart of ShowExpenseLog: same guards and sequence, but the time card's
    ''' activity filters are cleared and the invoice filter is on the gridTE column "InvNo".
    ''' </summary>
    Public Sub ShowTimeCard(ByVal Proj As String, ByVal Datefrom As Date, ByVal dateto As Date, ByVal invno As String)
        If Datefrom.ToOADate = 0 Then
            Exit Sub
        End If
        If dateto.ToOADate = 0 Then
            Exit Sub
        End If
        'Show Time card data
        If frmMain.DefInstance.IsLoaded("frmTimeCard", False) = False Then
            With frmTimeCard.DefInstance
                .MdiParent = frmMain.DefInstance
                DirectCast(.TB.Tools.Item("kAutoRefresh"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            End With
        End If
        Application.DoEvents()
        With frmTimeCard.DefInstance
            .cmbViewBy.Text = gs_Project_CusLabels(0)
            .cmbTimeFrame.Text = "Custom"
            .dateFrom.Text = FormatDateTime(Datefrom, DateFormat.ShortDate)
            .dateTo.Text = FormatDateTime(dateto, DateFormat.ShortDate)
            .dateTo.Visible = True
            .cmbProj.Value = Proj
            .cmbProj.Text = Proj
            Try
                .chkActivity.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkAG.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkEmp.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkEG.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkProj.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkPG.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkEmpMgr.CheckState = System.Windows.Forms.CheckState.Unchecked

                .chkBillable.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkBillableNo.CheckState = System.Windows.Forms.CheckState.Unchecked

                .chkBilled.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkBilledNo.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkApproved.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkApprovedNo.CheckState = System.Windows.Forms.CheckState.Unchecked
                .chkSubmitStatus.CheckState = System.Windows.Forms.CheckState.Unchecked
                .optSubmittedB.Checked = False
                .optSubmittedN.Checked = False
                .chkPT.CheckState = System.Windows.Forms.CheckState.Unchecked

                ' Unhides the column the invoice filter below is applied to.
                .gridTE.DisplayLayout.Bands(0).Columns("InvNo").Hidden = False

                .cmdRefresh_Click()

                ' Added after the refresh, so the count tested next is the rows of this invoice
                ' within the chosen project and dates.
                .gridTE.Rows.ColumnFilters("InvNo").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, invno)

                If .gridTE.Rows.FilteredInRowCount > 0 Then
                    .Show()
                    .BringToFront()
                Else
                    .Close()
                    .Dispose()
                    MsgBox("No time records are available for the selected Invoice.", MsgBoxStyle.Information, "BillQuick")
                End If
            Catch e As Exception
                gp_ExceptionHandler(e, False, True)
            End Try


        End With
    End Sub

    ''' <summary>
    ''' Turns the viewer's own drill-down off for invoice views (".rpc" in the caption), where
    ''' double-clicks are handled in code, and on for other reports.
    ''' </summary>
    Private Sub CrystalReportViewer1_ClickPage(ByVal sender As Object, ByVal e As CrystalDecisions.Windows.Forms.PageMouseEventArgs) Handles CrystalReportViewer1.ClickPage
        If Me.Text.Contains(".rpc") Then
            Me.CrystalReportViewer1.EnableDrillDown = False
        Else
            Me.CrystalReportViewer1.EnableDrillDown = True
        End If
    End Sub

    ''' <summary>
    ''' Drills from a double-clicked report object into related data, using invoice numbers and
    ''' project IDs read from the bracketed values in the object's group name path.
    ''' </summary>
    Private Sub CrystalReportViewer1_DoubleClickPage(ByVal sender As Object, ByVal e As CrystalDecisions.Windows.Forms.PageMouseEventArgs) Handles CrystalReportViewer1.DoubleClickPage
        Dim o_Objectinfo As CrystalDecisions.Windows.Forms.ObjectInfo
        o_Objectinfo = e.ObjectInfo
        ' With Option Strict Off these string comparisons treat an empty string like Nothing; the
        ' handler continues only when the path exists and holds at least one "[".
        If o_Objectinfo.DataContext <> Nothing Or o_Objectinfo.GroupNamePath <> Nothing Then

            If o_Objectinfo.GroupNamePath Is Nothing OrElse o_Objectinfo.GroupNamePath.IndexOf("[") = -1 Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Matched in upper case, so the field name is found whatever its case in the path.
        If o_Objectinfo.GroupNamePath.ToUpper.Contains("TRANSACTIONINVNUM") = False Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim ReportType As String
        ' The caption decides the mode: ".rpc" marks an invoice, anything else a report.
        If Me.Text.Contains(".rpc") Then
            ReportType = "Invoice"
        Else
            ReportType = "Report"
        End If

        If ReportType = "Invoice" Then
            Me.CrystalReportViewer1.EnableDrillDown = False
            Dim l_Invno As String
            Dim l_Proj As String
            Dim l_DateFrom As Date
            Dim l_DateTo As Date
            ' Takes the text after the first "[" in the path; for a path "A[1024]-B[7]" this gives
            ' "1024]-B[7]".
            l_Invno = o_Objectinfo.GroupNamePath.Substring(o_Objectinfo.GroupNamePath.IndexOf("[") + 1)
            ' Cuts from the first "]" to the end, so the example above becomes "1024".
            l_Invno = l_Invno.Remove(l_Invno.IndexOf("]"), l_Invno.Length - l_Invno.IndexOf("]"))

            ' An empty object text also exits here, because of the loose string comparison.
            If o_Objectinfo.Text = Nothing Then Exit Sub
            ' Text objects containing "EXPENSE" open the expense log; those containing "SUMMARY"
            ' print the account report; any other object goes to the last branch.
            If o_Objectinfo.ObjectType = CrystalDecisions.Windows.Forms.ObjectType.Text And o_Objectinfo.Text.ToUpper.IndexOf("EXPENSE") > -1 Then
                ' Requires "PROJECTID" at index 2 or later; a path with no project ID, or one at
                ' index 0 or 1, falls to the invoice-wide queries below.
                If o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID") > 1 Then
                    l_Proj = o_Objectinfo.GroupNamePath.Substring(o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID"), o_Objectinfo.GroupNamePath.Length - o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID"))
                    ' Takes the value between the first brackets after "PROJECTID"; for
                    ' "ProjectID[P7]-X[1]" this yields "P7".
                    l_Proj = l_Proj.Substring(l_Proj.IndexOf("[") + 1, l_Proj.IndexOf("]") - l_Proj.IndexOf("[") - 1)

                    ' Min and max expense dates give the range passed to ShowExpenseLog; the
                    ' aggregates return one row, so Get_Record returns a single value.
                    l_DateFrom = Get_Record("SELECT  min(ExpenseLog.ELdate)FROM ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =? and TransactionTable.ProjectID=? ", l_Invno, l_Proj)
                    l_DateTo = Get_Record("SELECT  max(ExpenseLog.ELdate)FROM ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =? and TransactionTable.ProjectID=?", l_Invno, l_Proj)

                Else

                    ' Without a project in the path, the highest project ID on the invoice is used
                    ' and the date range covers all of the invoice's expenses.
                    l_Proj = Get_Record("SELECT  max(TransactionTable.ProjectID)    FROM TransactionTable WHERE TransactionTable.TransactionInvNum  =?", l_Invno)

                    l_DateFrom = Get_Record("SELECT  min(ExpenseLog.ELdate)FROM ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                    l_DateTo = Get_Record("SELECT  max(ExpenseLog.ELdate)FROM ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                End If


                ' An invoice with no matching expense rows leaves the date at its default value,
                ' which is what this check detects before the log is opened.
                If l_DateFrom.ToOADate = 0 Then
                    MsgBox("No Expense records are available for the selected Invoice." _
                                        , MsgBoxStyle.Information, "BillQuick")
                Else
                    ShowExpenseLog(l_Proj, l_DateFrom, l_DateTo, l_Invno)
                End If

            ElseIf o_Objectinfo.ObjectType = CrystalDecisions.Windows.Forms.ObjectType.Text And o_Objectinfo.Text.ToUpper.IndexOf("SUMMARY") > -1 Then

                Dim MyPrjArray(0) As String
                Dim MyPrjvalue(0) As String
                ' DISTINCT can return several projects, which Get_Record joins with commas, e.g.
                ' "P1,P2".
                l_Proj = Get_Record("SELECT DISTINCT TransactionTable.ProjectID FROM TransactionTable WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                ' The latest invoice date on this invoice becomes the upper bound of the report's
                ' date condition.
                l_DateFrom = Get_Record("SELECT  max(TransactionTable.Invoicedate)    FROM TransactionTable WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                Dim l_RptSelectionString As String
                ' The comma list is split back into values inside the Crystal formula, and the
                ' date is written as Date(yyyy,MM,dd), which is the order of that function's
                ' arguments.
                l_RptSelectionString = "{TransactionTable.ProjectID} IN SPLIT('" & l_Proj & "',',') AND {TransactionTable.InvoiceDate} <= Date(" & Format(l_DateFrom, "yyyy,MM,dd") & ")"
                ' Prints the account transaction report from the project report folder with the
                ' built formula; the one-element arrays are passed empty.
                gp_PrintReportNET("PV", gs_ReportDir & "Project\" & "Account Transaction.rpt", l_RptSelectionString, 0, _
                                  MyPrjArray, MyPrjvalue, "", True, "", False)
            Else
                ' Without the "LABEL_EXP[1.00]" group marker the click opens time entries; with
                ' it, the expense log for the whole invoice.
                If o_Objectinfo.GroupNamePath.ToUpper.IndexOf("LABEL_EXP[1.00]") = -1 Then

                    ' Same project test and extraction as the expense branch, but the dates come
                    ' from TimeEntry.
                    If o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID") > 1 Then
                        l_Proj = o_Objectinfo.GroupNamePath.Substring(o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID"), o_Objectinfo.GroupNamePath.Length - o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID"))
                        l_Proj = l_Proj.Substring(l_Proj.IndexOf("[") + 1, l_Proj.IndexOf("]") - l_Proj.IndexOf("[") - 1)

                        l_DateFrom = Get_Record("SELECT  min(TimeEntry.TEDATE)FROM TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =? and TransactionTable.ProjectID=?", l_Invno, l_Proj)
                        l_DateTo = Get_Record("SELECT  max(TimeEntry.TEDATE)FROM TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =? and TransactionTable.ProjectID=?", l_Invno, l_Proj)


                    Else
                        l_Proj = Get_Record("SELECT  max(TransactionTable.ProjectID)    FROM TransactionTable WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                        l_DateFrom = Get_Record("SELECT  min(TimeEntry.TEDATE)FROM TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                        l_DateTo = Get_Record("SELECT  max(TimeEntry.TEDATE)FROM TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =?", l_Invno)

                    End If
                    ' An empty TimeEntry range leaves the date at zero, so the time card is not
                    ' opened.
                    If l_DateFrom.ToOADate = 0 Then
                        MsgBox("No time records are available for the selected Invoice." _
                                            , MsgBoxStyle.Information, "BillQuick")
                    Else
                        ShowTimeCard(l_Proj, l_DateFrom, l_DateTo, l_Invno)
                    End If
                Else
                    ' Expense path for the marked group: project and dates are taken across the
                    ' whole invoice.
                    l_Proj = Get_Record("SELECT  max(TransactionTable.ProjectID)    FROM TransactionTable WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                    l_DateFrom = Get_Record("SELECT  min(ExpenseLog.ELdate)FROM ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                    l_DateTo = Get_Record("SELECT  max(ExpenseLog.ELdate)FROM ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.TransactionID=TransactionTable.TransactionID WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                    If l_DateFrom.ToOADate = 0 Then
                        MsgBox("No Expense records are available for the selected Invoice." _
                                            , MsgBoxStyle.Information, "BillQuick")
                    Else
                        ShowExpenseLog(l_Proj, l_DateFrom, l_DateTo, l_Invno)

                    End If

                End If
            End If


        ElseIf o_Objectinfo.GroupNamePath.ToUpper.Contains("TRANSACTIONINVNUM") Then
            Dim l_Invno As String
            Dim l_InvTemplate As String
            ' Reaching this branch means the earlier guard already found "TRANSACTIONINVNUM" in
            ' the path. Unlike the invoice mode, the number here is the bracketed value after that
            ' field name, not after the first "[".
            l_Invno = o_Objectinfo.GroupNamePath.Substring(o_Objectinfo.GroupNamePath.ToUpper.IndexOf("TRANSACTIONINVNUM"), o_Objectinfo.GroupNamePath.Length - o_Objectinfo.GroupNamePath.ToUpper.IndexOf("TRANSACTIONINVNUM"))
            l_Invno = l_Invno.Substring(l_Invno.IndexOf("[") + 1, l_Invno.IndexOf("]") - l_Invno.IndexOf("[") - 1)
            ' An invoice number of "0" is ignored, so nothing is printed for it.
            If l_Invno = "0" Then Exit Sub
            ' Uses the project ID from the path when present, otherwise the highest project ID on
            ' the invoice, to pick the invoice template.
            If o_Objectinfo.GroupNamePath.ToUpper.Contains("PROJECTID") Then
                Dim strProjectID As String
                strProjectID = o_Objectinfo.GroupNamePath.Substring(o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID"), o_Objectinfo.GroupNamePath.Length - o_Objectinfo.GroupNamePath.ToUpper.IndexOf("PROJECTID"))
                strProjectID = strProjectID.Substring(strProjectID.IndexOf("[") + 1, strProjectID.IndexOf("]") - strProjectID.IndexOf("[") - 1)
                l_InvTemplate = gf_GetInvoiceTemplate(strProjectID, l_Invno)
            Else
                Dim l_Proj As String
                l_Proj = Get_Record("SELECT  max(TransactionTable.ProjectID) FROM TransactionTable WHERE TransactionTable.TransactionInvNum  =?", l_Invno)
                l_InvTemplate = gf_GetInvoiceTemplate(l_Proj, l_Invno)
            End If

            Dim MyPrjArray(0) As String
            Dim MyPrjvalue(0) As String
            Dim l_RptSelectionString As String
            ' Selects rows with this invoice number and no PayID; the number is placed between
            ' quotes in the formula.
            l_RptSelectionString = "{TransactionTable.TransactionInvNum}= '" & l_Invno & "' and IsNull({TransactionTable.PayID})"
            ' Drill-down is switched off before the invoice opens so double-clicks are handled by
            ' this code rather than the viewer.
            Me.CrystalReportViewer1.EnableDrillDown = False
            ' The template name from gf_GetInvoiceTemplate is appended to the invoice directory to
            ' form the report path.
            gp_PrintReportNET("PV", gs_InvoiceDir & l_InvTemplate, l_RptSelectionString, 0, MyPrjArray, MyPrjvalue, "", False, "", False)

        End If


    End Sub
End Class
