' Runs the explorer-bar filter lists of the document management form. There are five grids (client
' ID, client group, state, city and zip), and each has a selection text box, a show button and a
' check box. A show button hides every grid, then reveals and restyles only the one its Tag names.
' Hiding a grid fires its VisibleChanged handler, which passes the grid, box and check box to
' frmFilter.lp_PopulateFilterSettings and, if the box then holds text, may reapply filters. The
' shared fi_ComboChange flag lets fp_Groupings run fp_SetFilters only after a selection change,
' and fbFilterSelInProgress silences the boxes' search handlers during that hand-off.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form


#Region "Explorer Bar Grid - Groupings"


    ''' <summary>
    ''' Labels the first three columns of the client list and widens the third to 140. The bound
    ''' table therefore needs at least three columns, or the index lookups raise an error, which
    ''' this handler does not trap. The shared grid settings then come from fp_SetGridlayout.
    ''' </summary>
    Private Sub gridClientID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridClientID.InitializeLayout
        ''''--- Size the columns the way he wants, for better viewing 
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "First Name"
            .Columns(2).Header.Caption = "Company"
            .Columns(2).Width = 140
        End With

        fp_SetGridlayout(e)

        '''-- Set Bolded active row
        gp_SetColorScheme(sender, False, True, False, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = DefaultableBoolean.True
    End Sub
    '----------------------------------------------------------
    Private Sub gridClientID_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridClientID.AfterSelectChange
        ' Marks the selection as changed so the next fp_Groupings call reapplies filters.
        ' fp_Groupings sets the flag back to 0 once it has done so.
        fi_ComboChange = -1
    End Sub
    '----------------------------------------------------------
    Private Sub gridClientID_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridClientID.AfterSortChange
        ' Calls fp_ScrollToTop on the grid after each header-click re-sort. Only the client and
        ' group grids handle this event.
        fp_ScrollToTop(sender)
    End Sub
    '----------------------------------------------------------
    Private Sub gridClientID_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridClientID.VisibleChanged
        On Error GoTo ErrorHandler
        ' Work is done only when the grid becomes hidden, which every show-button click causes,
        ' and only while fi_FormActive is not 0. A grid becoming visible exits here.
        If gridClientID.Visible Or fi_FormActive = 0 Then
            Exit Sub
        End If
        ' Raised around the hand-off so that txtClientIDSel_TextChanged skips
        ' gp_SearchFilterDropDown for any text change made meanwhile.
        fbFilterSelInProgress = True
        frmFilter.lp_PopulateFilterSettings(gridClientID, txtClientIDSel, chkClient)
        fbFilterSelInProgress = False
        ' An empty selection box means no client filter, so fp_Groupings is not called.
        If txtClientIDSel.Text.Trim = "" Then Exit Sub
        ' Filters are refreshed only if fi_ComboChange is still -1 from a selection change. For
        ' example, hiding the list again with no new pick finds it at 0, and nothing is reapplied.
        fp_Groupings(chkClient, -1)

        Exit Sub


ErrorHandler:
        ' Clears the flag on failure too; left set, it would make every later edit of the
        ' selection boxes skip its search.
        fbFilterSelInProgress = False
        Dim er As ErrObject = Err
        Call gp_ErrHandler(er.Number, ErrorToString(), "frmDocManagement_gridClientID_VisibleChanged", False, True)
    End Sub

    '----------------------------------------------------------
    Private Sub fp_SetGridlayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        ' Shared by all five filter grids: rows are read-only, a cell click selects the whole row,
        ' a header click sorts on that one column, and no row selector column is drawn.
        With e.Layout.Override
            .AllowDelete = DefaultableBoolean.False
            .AllowUpdate = DefaultableBoolean.False
            .CellClickAction = CellClickAction.RowSelect
            .HeaderAppearance.TextHAlign = HAlign.Left
            .HeaderClickAction = HeaderClickAction.SortSingle
            .RowSelectors = DefaultableBoolean.False
        End With


    End Sub
    '----------------------------------------------------------
    Private Sub fp_Groupings(ByRef cb As CheckBox, ByRef checkboxclick As Short, Optional ByVal MainFilterStatusChanged As Boolean = False)
        On Error GoTo ErrorHandler
        ' fp_SetFilters runs when a grid selection changed since the last refresh (fi_ComboChange
        ' = -1) or when the caller passes MainFilterStatusChanged. Setting the flag to 0
        ' afterwards stops later hides from rerunning the same filter.
        If fi_ComboChange = -1 Or MainFilterStatusChanged Then
            fp_SetFilters()
            fi_ComboChange = 0
        End If
        Exit Sub
ErrorHandler:
        Dim er As ErrObject = Err
        Call gp_ErrHandler(er.Number, ErrorToString(), "frmDocManagement_fp_Groupings", False, True)
        ' Sets the pointer back to the default after the error has been reported.
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region "Explorer Bar Grid - StatePostal Filter"
    Private Sub gridState_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridState.AfterSelectChange
        ' Same change flag as the client grid, so the next hide of the state list reapplies
        ' filters.
        fi_ComboChange = -1
    End Sub
    '----------------------------------------------------------
    Private Sub gridState_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridState.VisibleChanged
        On Error GoTo ErrorHandler
        ' Same steps as the client grid: act only on hiding while the form is active, hand off
        ' with text-change searches suppressed, and refresh filters only if txtStateSel holds
        ' text.
        If gridState.Visible Or fi_FormActive = 0 Then
            Exit Sub
        End If
        fbFilterSelInProgress = True
        frmFilter.lp_PopulateFilterSettings(gridState, txtStateSel, chkState)
        fbFilterSelInProgress = False
        If txtStateSel.Text.Trim = "" Then Exit Sub
        fp_Groupings(chkState, -1)


        Exit Sub


ErrorHandler:
        fbFilterSelInProgress = False
        Dim er As ErrObject = Err
        Call gp_ErrHandler(er.Number, ErrorToString(), "frmDocManagement_gridState_VisibleChanged", False, True)
    End Sub
    '----------------------------------------------------------
    Private Sub gridState_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridState.InitializeLayout
        ' hide column headers
        e.Layout.Bands(0).ColHeadersVisible = False

        ' The one list column is 112 wide with its header hidden, so no caption is set.
        With e.Layout.Bands(0)
            .Columns(0).Width = 112
        End With

        fp_SetGridlayout(e)

        ' Set Bolded active row
        gp_SetColorScheme(sender, True, False, False, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = DefaultableBoolean.True
    End Sub
#End Region
#Region "Explorer Bar Grid - Zip Filter"
    Private Sub gridZip_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridZip.AfterSelectChange
        ' A zip pick sets the same shared flag as every other list.
        fi_ComboChange = -1
    End Sub
    '----------------------------------------------------------
    Private Sub gridZip_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridZip.InitializeLayout

        ' Size the columns the way he wants, for better viewing 
        e.Layout.Bands(0).ColHeadersVisible = False
        With e.Layout.Bands(0)
            .Columns(0).Width = 112
        End With

        fp_SetGridlayout(e)

        ' Set Bolded active row
        gp_SetColorScheme(sender, True, False, False, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = DefaultableBoolean.True
    End Sub
    '----------------------------------------------------------
    Private Sub gridZip_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridZip.VisibleChanged
        On Error GoTo ErrorHandler
        ' Zip follows the client pattern; its paired box is txtZipShow.
        If gridZip.Visible Or fi_FormActive = 0 Then
            Exit Sub
        End If
        fbFilterSelInProgress = True
        frmFilter.lp_PopulateFilterSettings(gridZip, txtZipShow, chkZip)
        fbFilterSelInProgress = False
        If txtZipShow.Text.Trim = "" Then Exit Sub
        fp_Groupings(chkZip, -1)

        Exit Sub

ErrorHandler:
        fbFilterSelInProgress = False
        Dim er As ErrObject = Err
        Call gp_ErrHandler(er.Number, ErrorToString(), "frmDocManagement_gridZip_VisibleChanged", False, True)
    End Sub
#End Region
#Region "Explorer Bar Grid - City Filter"
    Private Sub gridCity_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridCity.AfterSelectChange
        ' A city pick sets the same shared flag as every other list.
        fi_ComboChange = -1
    End Sub
    '----------------------------------------------------------
    Private Sub gridCity_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridCity.InitializeLayout

        ' Size the columns the way he wants, for better viewing 
        e.Layout.Bands(0).ColHeadersVisible = False
        With e.Layout.Bands(0)
            .Columns(0).Width = 112
        End With

        fp_SetGridlayout(e)

        ' Set Bolded active row
        gp_SetColorScheme(sender, True, False, False, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = DefaultableBoolean.True
    End Sub
    '----------------------------------------------------------
    Private Sub gridCity_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCity.VisibleChanged
        On Error GoTo ErrorHandler
        ' City follows the same hide-then-refresh steps, paired with txtCitySel and chkCity.
        If gridCity.Visible Or fi_FormActive = 0 Then
            Exit Sub
        End If
        fbFilterSelInProgress = True
        frmFilter.lp_PopulateFilterSettings(gridCity, txtCitySel, chkCity)
        fbFilterSelInProgress = False
        If txtCitySel.Text.Trim = "" Then Exit Sub
        fp_Groupings(chkCity, -1)

        Exit Sub

ErrorHandler:
        fbFilterSelInProgress = False
        Dim er As ErrObject = Err
        Call gp_ErrHandler(er.Number, ErrorToString(), "frmDocManagement_gridCity_VisibleChanged", False, True)
    End Sub
#End Region
#Region "Explorer Bar Grid - ClientGroup Filter"
    Private Sub gridCG_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridCG.AfterSelectChange
        ' A group pick sets the same shared flag as every other list.
        fi_ComboChange = -1
    End Sub
    '----------------------------------------------------------
    Private Sub gridCG_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridCG.AfterSortChange
        fp_ScrollToTop(sender)
    End Sub
    '----------------------------------------------------------
    Private Sub gridCG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridCG.InitializeLayout

        ' Size the columns the way he wants, for better viewing 
        With e.Layout.Bands(0)
            ' These captions and widths match the two columns that fp_populateCliGroupCombo binds:
            ' CGID becomes "ID" at 70 and CGName becomes "Description" at 120.
            .Columns(0).Header.Caption = "ID"
            .Columns(0).Width = 70
            .Columns(1).Header.Caption = "Description"
            .Columns(1).Width = 120
        End With
        fp_SetGridlayout(e)

        ' Set Bolded active row
        gp_SetColorScheme(sender, False, True, False, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = DefaultableBoolean.True
    End Sub
    '----------------------------------------------------------
    Private Sub gridCG_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCG.VisibleChanged
        On Error GoTo ErrorHandler
        ' Group follows the same hide-then-refresh steps, paired with txtCGSel and chkGroup.
        If gridCG.Visible Or fi_FormActive = 0 Then
            Exit Sub
        End If
        fbFilterSelInProgress = True
        frmFilter.lp_PopulateFilterSettings(gridCG, txtCGSel, chkGroup)
        fbFilterSelInProgress = False
        If txtCGSel.Text.Trim = "" Then Exit Sub
        fp_Groupings(chkGroup, -1)


        Exit Sub


ErrorHandler:
        fbFilterSelInProgress = False
        Dim er As ErrObject = Err
        Call gp_ErrHandler(er.Number, ErrorToString(), "frmDocManagement_gridCG_VisibleChanged", False, True)
    End Sub
#End Region
#Region "other table filters"
    Private Sub chkActiveOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActiveOnly.Click
        ' Calls fp_SetFilters directly, so each click reapplies filters whatever fi_ComboChange
        ' holds, and leaves that flag unchanged.
        fp_SetFilters()
    End Sub

    Private Sub txtClientIDSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientIDSel.TextChanged
        ' Skips the search while a VisibleChanged handler is doing its hand-off, so text changes
        ' made during it do not search the grid. Any other edit searches gridClientID through
        ' gp_SearchFilterDropDown.
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(txtClientIDSel, gridClientID)
    End Sub

    ''' <summary>
    ''' One handler serves the Leave event of all five selection boxes; sender is the box just left,
    ''' read late-bound. When that box is empty, every row of the first visible grid is deselected,
    ''' checking state, group, city, zip, then client. cmdGenericShow_Click leaves at most one grid
    ''' visible, so normally only that grid is cleared.
    ''' </summary>
    Private Sub lblGenericCount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientIDSel.Leave, txtCitySel.Leave, txtCGSel.Leave, txtStateSel.Leave, txtZipShow.Leave
        If sender.text = "" Then
            Dim k As Integer
            If gridState.Visible Then
                ' BeginUpdate and EndUpdate hold painting until the loop ends, so a grid of, say,
                ' 50 rows repaints once rather than 50 times.
                gridState.BeginUpdate()
                For k = 0 To gridState.Rows.Count - 1
                    gridState.Rows(k).Selected = False
                Next

                gridState.EndUpdate()
            ElseIf gridCG.Visible Then
                gridCG.BeginUpdate()
                For k = 0 To gridCG.Rows.Count - 1
                    gridCG.Rows(k).Selected = False
                Next
                gridCG.EndUpdate()
            ElseIf gridCity.Visible Then
                gridCity.BeginUpdate()
                For k = 0 To gridCity.Rows.Count - 1
                    gridCity.Rows(k).Selected = False
                Next
                gridCity.EndUpdate()
            ElseIf gridZip.Visible Then
                gridZip.BeginUpdate()
                For k = 0 To gridZip.Rows.Count - 1
                    gridZip.Rows(k).Selected = False
                Next
                gridZip.EndUpdate()
            ElseIf gridClientID.Visible Then
                gridClientID.BeginUpdate()
                For k = 0 To gridClientID.Rows.Count - 1
                    gridClientID.Rows(k).Selected = False
                Next
                gridClientID.EndUpdate()
            End If

        End If
    End Sub

    Private Sub txtCGSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCGSel.TextChanged
        ' Same guard as the client box; otherwise it searches gridCG.
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(txtCGSel, gridCG)
    End Sub

    Private Sub txtCitySel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCitySel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(txtCitySel, gridCity)
    End Sub

    Private Sub txtStateSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStateSel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(txtStateSel, gridState)
    End Sub

    Private Sub txtZipShow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZipShow.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(txtZipShow, gridZip)
    End Sub
#End Region
#Region "Explorer Bar - show buttons that populate filters"
    Private Sub cmdGenericShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClientIDShow.Click, cmdZipShow.Click, cmdCGShow.Click, cmdStateShow.Click, cmdCityShow.Click

        ' Every grid is hidden first. Whichever grid was visible fires its VisibleChanged handler
        ' at this point, which is how leaving one list applies its filter before the next list
        ' opens.
        gridClientID.Visible = False
        gridCG.Visible = False
        gridState.Visible = False
        gridState.Visible = False
        gridZip.Visible = False
        gridCity.Visible = False

        ' All buttons get top.gif, the default text colour and standard style, and all boxes are
        ' disabled, so only the chosen list is restyled below. The images load from the Misc
        ' folder under AppPath and must exist there, or FromFile raises.
        cmdClientIDShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdCGShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdZipShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdStateShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdCityShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdClientIDShow.ForeColor = SystemColors.ControlText
        cmdCGShow.ForeColor = SystemColors.ControlText
        cmdZipShow.ForeColor = SystemColors.ControlText
        cmdStateShow.ForeColor = SystemColors.ControlText
        cmdCityShow.ForeColor = SystemColors.ControlText

        cmdClientIDShow.FlatStyle = Windows.Forms.FlatStyle.Standard
        cmdCGShow.FlatStyle = Windows.Forms.FlatStyle.Standard
        cmdZipShow.FlatStyle = Windows.Forms.FlatStyle.Standard
        cmdStateShow.FlatStyle = Windows.Forms.FlatStyle.Standard
        cmdCityShow.FlatStyle = Windows.Forms.FlatStyle.Standard

        txtClientIDSel.Enabled = False
        txtCGSel.Enabled = False
        txtZipShow.Enabled = False
        txtStateSel.Enabled = False
        txtCitySel.Enabled = False

        ' Tag is compared upper-cased, so a Tag of "city" or "City" both pick the city list. A Tag
        ' matching no case leaves every grid hidden and every box disabled.
        Select Case UCase(sender.tag)
            Case "CLIENT"
                ' Shown after the others are hidden, so its own VisibleChanged returns at once
                ' without touching filters.
                gridClientID.Visible = True
                cmdClientIDShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridClientID.BringToFront()
                cmdClientIDShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtClientIDSel.Enabled = True
                cmdClientIDShow.ForeColor = Color.Blue
                ' Focus goes to the enabled box, ready for typing a search; leaving it empty later
                ' clears the grid's selection.
                txtClientIDSel.Focus()
            Case "GROUP"
                gridCG.Visible = True
                cmdCGShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridCG.BringToFront()
                cmdCGShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtCGSel.Enabled = True
                cmdCGShow.ForeColor = Color.Blue
                txtCGSel.Focus()
            Case "STATE"
                gridState.Visible = True
                cmdStateShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridState.BringToFront()
                cmdStateShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtStateSel.Enabled = True
                cmdStateShow.ForeColor = Color.Blue
                txtStateSel.Focus()
            Case "CITY"
                gridCity.Visible = True
                cmdCityShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridCity.BringToFront()
                cmdCityShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtCitySel.Enabled = True
                cmdCityShow.ForeColor = Color.Blue
                txtCitySel.Focus()
            Case "ZIP"
                gridZip.Visible = True
                cmdZipShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridZip.BringToFront()
                cmdZipShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtZipShow.Enabled = True
                cmdZipShow.ForeColor = Color.Blue
                txtZipShow.Focus()
        End Select
        ' Lets pending paint and focus messages run before the handler returns.
        Application.DoEvents()
    End Sub
#End Region
    ''' <summary>
    ''' Loads client groups for gridCG into the form's dsClient.
    ''' </summary>
    Public Sub fp_populateCliGroupCombo()
        On Error GoTo ErrorHandler
        ' Loads only groups whose isInactive is not -1. In SQL, a row with a NULL isInactive also
        ' fails this comparison and is left out.
        Dim adoCliGroupCombo As New OleDb.OleDbDataAdapter("SELECT ClientGroup.CGID,ClientGroup.CGName from ClientGroup WHERE isInactive<>-1;", cnGlobal)
        ' Fill adds rows to an existing table, so old rows are cleared first to keep repeat calls
        ' from duplicating groups. On the first call the table does not exist yet, and Fill
        ' creates it.
        If Not dsClient.Tables("CliGroup") Is Nothing Then dsClient.Tables("CliGroup").Clear()
        adoCliGroupCombo.Fill(dsClient, "CliGroup")
        ' Binding this table gives gridCG the two columns that gridCG_InitializeLayout captions.
        gridCG.DataSource = dsClient.Tables("CliGroup")
        Application.DoEvents()
        ' Only the adapter is released; cnGlobal is left in the state Fill found it.
        adoCliGroupCombo.Dispose()
        adoCliGroupCombo = Nothing
        Exit Sub
ErrorHandler:
        Dim er As ErrObject = Err
        Call gp_ErrHandler(er.Number, ErrorToString(), "frmDocManagement_fp_populateCliGroupCombo", False, True)
    End Sub
End Class
