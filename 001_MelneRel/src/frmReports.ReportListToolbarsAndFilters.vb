Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>The help topic of the report screens (their filters).</summary>
    Public Shared ReadOnly Property HelpContextID() As Short
        Get
            ' Shared, so it can be read without a form instance; mnuHowDoI2_Click passes it to
            ' gp_ShowHelp.
            Return 145
        End Get
    End Property

#Region "Report list"
    ''' <summary>
    ''' Lists the report files (*.rpt) of pReportDir: one group per folder (the folder itself and
    ''' each folder below it), with the folder's reports under it. A report row holds the file name
    ''' (cell 0) and its folder (cell 1).
    ''' </summary>
    Private Sub f_subFillReportGrps(ByVal pReportDir As String)
        ' The grid binds to a two-table DataSet, and the relation added at the end makes Reports
        ' the child band of Groups, which gridFileList_InitializeLayout (band 1) and f_subFindRow
        ' (ChildBands(0)) depend on.
        Dim lo_Ds As New DataSet
        Dim lo_Groups As DataTable = lo_Ds.Tables.Add("Groups")
        lo_Groups.Columns.Add("Group")
        lo_Groups.Columns.Add("Folder")
        Dim lo_Reports As DataTable = lo_Ds.Tables.Add("Reports")
        lo_Reports.Columns.Add("Report")
        lo_Reports.Columns.Add("Folder")
        ' Trailing separators are trimmed so that ls_Root.Length + 1 below skips exactly one
        ' backslash: with "C:\Reports\" as input the root becomes "C:\Reports", and
        ' "C:\Reports\Sales" gives the group "Sales".
        Dim ls_Root As String = Trim(pReportDir).TrimEnd("\"c, "/"c)
        ' An empty or missing folder still binds the empty DataSet, so the grid is cleared instead
        ' of keeping an earlier list; no relation is added then, so the grid has one band only.
        If ls_Root = "" OrElse Not IO.Directory.Exists(ls_Root) Then
            gridFileList.DataSource = lo_Ds
            Exit Sub
        End If
        Dim lo_Folders As New List(Of String)
        lo_Folders.Add(ls_Root)
        ' AllDirectories walks the whole tree, so a nested folder becomes its own group named by
        ' its relative path, such as "Sales\Monthly", and is not nested in the grid.
        lo_Folders.AddRange(IO.Directory.GetDirectories(ls_Root, "*", IO.SearchOption.AllDirectories))
        ' Reads back the order saved by gridFileList_AfterSortChange; any value but "D", including
        ' the default "A", gives ascending.
        Dim lb_Descending As Boolean = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "ReportSort", "A") = "D"
        For Each ls_Folder As String In lo_Folders
            Dim ls_Files() As String = IO.Directory.GetFiles(ls_Folder, "*.rpt")
            ' A folder with no reports gets no group row, so every group shown has at least one
            ' report under it.
            If ls_Files.Length = 0 Then Continue For
            ' The files are sorted ordinally and case-insensitively, then reversed for descending:
            ' "b.rpt" and "A.rpt" become A, b, or b, A when descending.
            Array.Sort(ls_Files, StringComparer.OrdinalIgnoreCase)
            If lb_Descending Then Array.Reverse(ls_Files)
            Dim ls_Group As String = If(ls_Folder = ls_Root, IO.Path.GetFileName(ls_Root), ls_Folder.Substring(ls_Root.Length + 1))
            ' Folder is the part under the report folder, which fp_Print2 puts after gs_ReportDir.
            Dim ls_Sub As String = If(ls_Folder = ls_Root, "", ls_Group)
            ' The Folder values are the relation's keys. The root's empty value and each
            ' subfolder's relative path differ, which the unique parent key the relation creates
            ' needs.
            lo_Groups.Rows.Add(ls_Group, ls_Sub)
            For Each ls_File As String In ls_Files
                lo_Reports.Rows.Add(IO.Path.GetFileName(ls_File), ls_Sub)
            Next
        Next
        lo_Ds.Relations.Add("GroupReports", lo_Groups.Columns("Folder"), lo_Reports.Columns("Folder"))
        gridFileList.DataSource = lo_Ds
        ' Applies the Expand button's current state to the group rows that the new binding just
        ' created.
        fp_ExpandGroups()
    End Sub

    ''' <summary>With Expand checked every group shows its reports.</summary>
    Private Sub fp_ExpandGroups()
        Dim lb_Expand As Boolean = CType(TB.Tools("kExpand"), StateButtonTool).Checked
        ' gridFileList.Rows holds the band-0 group rows, so report rows are not touched and
        ' unchecking collapses every group.
        For Each lo_Row As UltraGridRow In gridFileList.Rows
            lo_Row.Expanded = lb_Expand
        Next
    End Sub

    ''' <summary>
    ''' Finds the report named in the search box (file name, with or without ".rpt", or its path
    ''' under the report folder), and makes it the active report.
    ''' </summary>
    Private Sub f_subFindRow()
        ' Forward slashes become backslashes, so a typed "Sales/Invoice" can be compared with the
        ' backslash paths built below.
        Dim ls_Find As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim.Replace("/", "\")
        If ls_Find = "" Then Exit Sub
        ' ".rpt" is added only when missing: "Invoice" becomes "Invoice.rpt", while "invoice.RPT"
        ' stays as typed.
        If Not ls_Find.ToLower.EndsWith(".rpt") Then ls_Find &= ".rpt"
        Dim lo_First As UltraGridRow = Nothing
        For Each lo_Group As UltraGridRow In gridFileList.Rows
            ' Skips group rows with no child band, as after a binding made without the relation.
            If lo_Group.ChildBands Is Nothing Then Continue For
            For Each lo_Row As UltraGridRow In lo_Group.ChildBands(0).Rows
                Dim ls_Name As String = lo_Row.Cells(0).Text
                Dim ls_Path As String = (lo_Row.Cells(1).Text & "\" & ls_Name).Replace("/", "\")
                ' A match here ends the search at once: an exact name, or a path ending with the
                ' typed text; "Sales\Invoice.rpt" matches the report Invoice.rpt in folder Sales.
                ' The leading backslash keeps "Invoice.rpt" from matching "OldInvoice.rpt", and
                ' root reports get the path "\Invoice.rpt" because their Folder is empty.
                If String.Compare(ls_Name, ls_Find, True) = 0 OrElse ls_Path.ToLower.EndsWith("\" & ls_Find.ToLower) Then
                    ' Clearing first leaves only the found row selected. Selecting it raises
                    ' gridFileList_AfterSelectChange, which writes the row's name into the search
                    ' box.
                    gridFileList.Selected.Rows.Clear()
                    lo_Group.Expanded = True
                    gridFileList.ActiveRow = lo_Row
                    lo_Row.Selected = True
                    Exit Sub
                End If
                ' The fallback is the first report in list order whose name starts with the typed
                ' text, case-insensitively and with ".rpt" removed: "inv" becomes "inv.rpt", then
                ' "inv", so "Invoice.rpt" qualifies.
                If lo_First Is Nothing AndAlso ls_Name.ToLower.StartsWith(ls_Find.ToLower.Replace(".rpt", "")) Then lo_First = lo_Row
            Next
        Next
        If lo_First IsNot Nothing Then
            gridFileList.Selected.Rows.Clear()
            lo_First.ParentRow.Expanded = True
            gridFileList.ActiveRow = lo_First
            lo_First.Selected = True
        Else
            ' The message quotes the box's text as typed, without the ".rpt" added above.
            MessageBox.Show("No report matches """ & CType(TB.Tools("kSearch"), TextBoxTool).Text & """.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Band 0 is the Groups table and band 1 the Reports table, which exists only when the relation
    ''' was added. Both Folder columns are join keys and are hidden.
    ''' </summary>
    Private Sub gridFileList_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridFileList.InitializeLayout
        With e.Layout
            .Bands(0).Columns("Folder").Hidden = True
            .Bands(0).Columns("Group").Header.Caption = "Report Groups"
            If .Bands.Count > 1 Then
                .Bands(1).Columns("Folder").Hidden = True
                .Bands(1).Columns("Report").Header.Caption = "Reports"
                .Bands(1).ColHeadersVisible = False
            End If
            ' Cells are read-only, and a click selects the whole row, which raises
            ' gridFileList_AfterSelectChange.
            .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .Override.CellClickAction = CellClickAction.RowSelect
        End With
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)
    End Sub

    ''' <summary>Choosing a report in the list replaces a report named by a saved query.</summary>
    Private Sub gridFileList_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles gridFileList.AfterSelectChange
        If gridFileList.Selected.Rows.Count = 0 Then Exit Sub
        Dim lo_Row As UltraGridRow = gridFileList.Selected.Rows(0)
        ' Group rows have no parent and are ignored, so only a report row clears fs_ReportWanted
        ' and fills the search box.
        If Not lo_Row.HasParent() Then Exit Sub
        fs_ReportWanted = ""
        gridFileList.ActiveRow = lo_Row
        CType(TB.Tools("kSearch"), TextBoxTool).Text = lo_Row.Cells(0).Text
    End Sub

    ''' <summary>The order the user sorts the reports in is kept for the next time.</summary>
    Private Sub gridFileList_AfterSortChange(ByVal sender As Object, ByVal e As BandEventArgs) Handles gridFileList.AfterSortChange
        ' Only sorting the report band (index 1) is saved; sorting the groups leaves the setting
        ' alone. f_subFillReportGrps reads the value when the list is next filled.
        If e.Band.Index <> 1 Then Exit Sub
        Dim ls_Order As String = If(e.Band.Columns("Report").SortIndicator = SortIndicator.Descending, "D", "A")
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "ReportSort", ls_Order)
    End Sub

    Private Sub fp_SetReportsSecurity()
        ' Reports are refused only when security is on, the user is not SUPERVISOR (in any case),
        ' and the first standard report right is zero. The exception thrown after the message
        ' carries the refusal up to the caller, which must expect it.
        If isSecurityOn() AndAlso gs_UserID.ToUpper <> "SUPERVISOR" AndAlso CDbl(gi_ReportsMenuStandardSec(0)) = 0 Then
            MessageBox.Show("You do not have proper permission to run reports.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Throw New CustomException
        End If
    End Sub
#End Region

#Region "Toolbars and menus"
    ''' <summary>
    ''' Handles both the main toolbar and the PopReports menu. The k-prefixed keys and the plain
    ''' keys for print, preview and clear reach the same handlers.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles TB.ToolClick, PopReports.ToolClick
        Select Case e.Tool.Key
            Case "kPrint", "Print" : cmdPrint_Click()
            Case "kPreview", "Preview" : cmdPreview_Click()
            Case "kClear", "Clear" : cmdClear_Click()
            Case "kClose" : cmdClose_Click()
            Case "kGO" : f_subFindRow()
            ' The menu opens just below the link label, its y offset being the label's height.
            Case "kHelp" : cmnuHowDoI.Show(llblHowDoI, New System.Drawing.Point(0, llblHowDoI.Height))
            Case "kExpand" : fp_ExpandGroups()
            Case "New" : cmdNew_Click(cmdNew, EventArgs.Empty)
            Case "Save" : cmdSave_Click(cmdSave, EventArgs.Empty)
            Case "Save As" : cmdSaveAs_Click(cmdSaveAs, EventArgs.Empty)
            Case "Delete" : cmdDelete_Click(cmdDelete, EventArgs.Empty)
            Case "Browse" : cmdBrowse_Click(cmdBrowse, EventArgs.Empty)
        End Select
    End Sub

    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        ' Any mouse button opens the menu at the pointer.
        cmnuHowDoI.Show(llblHowDoI, New System.Drawing.Point(e.X, e.Y))
    End Sub

    Private Sub mnuHowDoI1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click
        gp_ShowHelp(284, Me)
    End Sub

    Private Sub mnuHowDoI2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHowDoI2.Click
        gp_ShowHelp(HelpContextID, Me)
    End Sub

    ''' <summary>The edit menu of the query text.</summary>
    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, mnuCut.Click, mnuPaste.Click, mnuRedo.Click, mnuSelectAll.Click, mnuUndo.Click
        ' The checks are separate, but sender is only one of the six items, so one edit action
        ' runs.
        If sender Is mnuCopy Then txtQuery.Copy()
        If sender Is mnuCut Then txtQuery.Cut()
        If sender Is mnuPaste Then txtQuery.Paste()
        If sender Is mnuUndo Then txtQuery.Undo()
        If sender Is mnuRedo Then txtQuery.Redo()
        If sender Is mnuSelectAll Then txtQuery.SelectAll()
    End Sub

    Private Sub txtQuery_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtQuery.MouseDown
        ' Only the right button opens the edit menu, and it opens at the pointer.
        If e.Button = MouseButtons.Right Then cmnuEdit.Show(txtQuery, New System.Drawing.Point(e.X, e.Y))
    End Sub

    Private Sub txtQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuery.KeyDown
        ' Ctrl+A selects the whole query, and Handled marks the key as processed here.
        If e.Control AndAlso e.KeyCode = Keys.A Then
            txtQuery.SelectAll()
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Filters"
    ''' <summary>
    ''' A date range chosen by name fills the From and To dates and turns the filter on; "All
    ''' Dates" turns it off and "Custom" leaves the dates to the user.
    ''' </summary>
    Private Sub cmbDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate1.SelectedIndexChanged, cmbDate2.SelectedIndexChanged
        ' One handler serves both date rows: lb_First picks cmbDate1 with chk1, dateFrom1 and
        ' dateTo1, and otherwise the second row's controls.
        Dim lb_First As Boolean = sender Is cmbDate1
        Dim lo_Chk As CheckBox = If(lb_First, chk1, chk2)
        Dim ld_From, ld_To As Date
        ' Today is read once, so every bound comes from the same date.
        Dim ld_Today As Date = Today
        Select Case CType(sender, ComboBox).Text
            Case "All Dates"
                lo_Chk.CheckState = CheckState.Unchecked
                Exit Sub
            Case "Custom"
                Exit Sub
            Case "Today's Date" : ld_From = ld_Today : ld_To = ld_Today
            ' DayOfWeek counts Sunday as 0, so weeks start on Sunday: on a Wednesday the 10th,
            ' From is Sunday the 7th.
            Case "This Week to Date" : ld_From = ld_Today.AddDays(-ld_Today.DayOfWeek) : ld_To = ld_Today
            Case "This Month to Date" : ld_From = New Date(ld_Today.Year, ld_Today.Month, 1) : ld_To = ld_Today
            ' Integer division finds the quarter's first month: month 8 gives ((8 - 1) \ 3) * 3 +
            ' 1 = 7, July.
            Case "This Quarter to Date" : ld_From = New Date(ld_Today.Year, ((ld_Today.Month - 1) \ 3) * 3 + 1, 1) : ld_To = ld_Today
            Case "This Year to Date" : ld_From = New Date(ld_Today.Year, 1, 1) : ld_To = ld_Today
            ' On a Wednesday the 17th, From is 17 - 3 - 7 = Sunday the 7th and To is Saturday the
            ' 13th.
            Case "Last Week" : ld_From = ld_Today.AddDays(-ld_Today.DayOfWeek - 7) : ld_To = ld_From.AddDays(6)
            ' Starting from the first of the month keeps the day in range: on March 31, From is
            ' February 1 and To is March 1 less a day, February 28 or 29.
            Case "Last Month" : ld_From = New Date(ld_Today.Year, ld_Today.Month, 1).AddMonths(-1) : ld_To = ld_From.AddMonths(1).AddDays(-1)
            ' In February the quarter starts January 1, so From is October 1 of the year before
            ' and To is December 31.
            Case "Last Quarter" : ld_From = New Date(ld_Today.Year, ((ld_Today.Month - 1) \ 3) * 3 + 1, 1).AddMonths(-3) : ld_To = ld_From.AddMonths(3).AddDays(-1)
            Case "Last Year" : ld_From = New Date(ld_Today.Year - 1, 1, 1) : ld_To = New Date(ld_Today.Year - 1, 12, 31)
            ' Any other text, including an empty one, leaves the dates and the check box as they
            ' are.
            Case Else
                Exit Sub
        End Select
        If lb_First Then
            dateFrom1.Value = ld_From : dateTo1.Value = ld_To
        Else
            dateFrom2.Value = ld_From : dateTo2.Value = ld_To
        End If
        lo_Chk.CheckState = CheckState.Checked
    End Sub

    ''' <summary>Typing a date of one's own makes the range "Custom".</summary>
    Private Sub dateBoxes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dateFrom1.GotFocus, dateTo1.GotFocus, dateFrom2.GotFocus, dateTo2.GotFocus
        ' Focusing a date box sets its row to Custom and turns the filter on before anything is
        ' typed. If setting the text raises cmbDate_SelectedIndexChanged, the Custom case exits
        ' without touching the dates.
        If sender Is dateFrom1 Or sender Is dateTo1 Then
            cmbDate1.Text = "Custom" : chk1.CheckState = CheckState.Checked
        Else
            cmbDate2.Text = "Custom" : chk2.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub cmbDateField_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField1.AfterCloseUp, cmbField2.AfterCloseUp
        ' A blank date field changes nothing. A chosen field turns its filter on unless its range
        ' is "All Dates".
        If CType(sender, UltraCombo).Text.Trim = "" Then Exit Sub
        If sender Is cmbField1 AndAlso cmbDate1.Text <> "All Dates" Then chk1.CheckState = CheckState.Checked
        If sender Is cmbField2 AndAlso cmbDate2.Text <> "All Dates" Then chk2.CheckState = CheckState.Checked
    End Sub

    ''' <summary>The field lists are filled before they first drop down.</summary>
    Private Sub cmbFields_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbField1.BeforeDropDown, cmbField2.BeforeDropDown, cmbField3.BeforeDropDown, cmbField4.BeforeDropDown, cmbField5.BeforeDropDown, cmbField6.BeforeDropDown
        ' Fills only while the opened combo has no DataSource, so once it is set, later drop-downs
        ' skip the fill.
        If CType(sender, UltraCombo).DataSource Is Nothing Then fp_FillFilterByCombos()
    End Sub

    Private Sub cmbFields_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField4.Enter, cmbField5.Enter, cmbField6.Enter
        ' Stores the text on entry in fs_GotFocusText, which cmbFields_Leave compares with the
        ' text on leaving.
        fs_GotFocusText = CType(sender, UltraCombo).Text
    End Sub

    ''' <summary>Leaving a field whose choice changed refills its From and To lists.</summary>
    Private Sub cmbFields_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField3.Leave, cmbField4.Leave, cmbField5.Leave
        Dim lo_Field As UltraCombo = CType(sender, UltraCombo)
        If fs_GotFocusText <> lo_Field.Text And lo_Field.Text <> "" Then fp_FillCombos(lo_Field)
    End Sub

    ''' <summary>
    ''' As for the sixth filter: a lone From value becomes a one-value range, and the filter box
    ''' follows whether either bound is set.
    ''' </summary>
    Private Sub cmbFromTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrom3.Leave, cmbFrom4.Leave, cmbFrom5.Leave, cmbTo3.Leave, cmbTo4.Leave, cmbTo5.Leave, cmbTo6.Leave
        ' Each entry groups a From combo, its To combo and its check box, and the loop acts only
        ' on the entry the sender belongs to. Option Strict Off lets .Text and .CheckState be used
        ' late-bound on the Object elements.
        Dim lo_Pairs()() As Object = {New Object() {cmbFrom3, cmbTo3, chk3}, New Object() {cmbFrom4, cmbTo4, chk4}, New Object() {cmbFrom5, cmbTo5, chk5}, New Object() {cmbFrom6, cmbTo6, chk6}}
        For Each lo_Pair() As Object In lo_Pairs
            If sender IsNot lo_Pair(0) AndAlso sender IsNot lo_Pair(1) Then Continue For
            ' Only leaving a From box copies its value: a From of "A100" with an empty To sets To
            ' to "A100". Leaving a To box never copies.
            If sender Is lo_Pair(0) AndAlso lo_Pair(0).Text <> "" And lo_Pair(1).Text = "" Then lo_Pair(1).Text = Trim(lo_Pair(0).Text)
            ' The check box is checked when either bound has non-blank text, so clearing both
            ' turns the filter off.
            If Trim(lo_Pair(0).Text) <> "" Or Trim(lo_Pair(1).Text) <> "" Then
                lo_Pair(2).CheckState = CheckState.Checked
            Else
                lo_Pair(2).CheckState = CheckState.Unchecked
            End If
        Next
    End Sub

    Private Sub cmbQueryName_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbQueryName.BeforeDropDown
        ' Rebinds to dSet's "Qry" table at each opening, so the list shows that table's current
        ' rows.
        cmbQueryName.DataSource = dSet.Tables("Qry")
    End Sub

    Private Sub cmbQueryName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbQueryName.KeyDown
        gp_ddkeyup(e, cmbQueryName, True)
    End Sub

    Private Sub cmbQueryName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbQueryName.Validating
        ' When the combo validates, the trimmed name is replaced by what gf_CleanString2 returns.
        cmbQueryName.Text = gf_CleanString2(cmbQueryName.Text.Trim)
    End Sub
#End Region

End Class
