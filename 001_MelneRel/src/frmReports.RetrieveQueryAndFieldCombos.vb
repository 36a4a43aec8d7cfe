' Backs a report query screen that saves its window layout and last choices when it closes, and
' refills the whole filter panel from a saved query. Choosing a query name looks up its row in the
' "Qry" table of dSet and copies every saved condition into six numbered filter rows. Each row has
' a field combo, From and To values, an on/off check box and an And/Or option pair. The
' field-combo handlers record the chosen field in fs_GotFocusText, and cmbFrom6's Leave handler
' compares against it to decide whether to refill that row's value lists.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared


Partial Public Class frmReports
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the window geometry, toolbar state and last search, query and append choices to the
    ''' registry, then drops the data objects and ends usage tracking. Any error before the tracking
    ''' step jumps to PROC_ERR, so the remaining saves are skipped.
    ''' </summary>
    Private Sub frmReports_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error GoTo PROC_ERR

        ' A minimized window is first set back to Normal so the next branch still records its
        ' position and size.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If

        'Save the settings to the registry
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        ' The toolbar dock position and the kExpand state are saved whatever the window state;
        ' frmReports_Load reads kExpand back.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "kExpand", CType(TB.Tools("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

        Dim strTemp As String

        'SAVE VALUES INTO THE REGISTRY

        strTemp = (CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text) & ""

        ' A blank search box does not overwrite the stored value, so the last non-empty report
        ' name survives.
        If strTemp <> "" Then
            GetRegistrySettings.gp_SetRegistryPrefs("FRMREPORTS", "lblReport", strTemp)
        End If

        strTemp = cmbQueryName.Text & ""

        ' Same rule for the query name: an empty combo keeps the previously stored name.
        If strTemp <> "" Then
            GetRegistrySettings.gp_SetRegistryPrefs("FRMREPORTS", "cmbqueryname", strTemp)
        End If

        GetRegistrySettings.gp_SetRegistryPrefs("FRMREPORTS", "chkAppend", CStr(chkAppend.CheckState))

        ' References are cleared only after every value above has been read from the controls and
        ' saved.
        DefInstance = Nothing
        OleDbDataAdapter1 = Nothing
        OleDbSelectCommand1 = Nothing
        OleDbInsertCommand1 = Nothing
        OleDbUpdateCommand1 = Nothing
        OleDbDeleteCommand1 = Nothing
        dSet = Nothing
        dAdapter = Nothing

        ' From here on errors are ignored, so a failing usage tracker cannot raise the error
        ' dialog during close.
        On Error Resume Next

        If objBQInstrumentGlobal Is Nothing = False Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        Exit Sub

PROC_ERR:
        gp_ErrHandler(Err.Number, Err.Description, "frmReports_form_Unload")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Enforces a minimum size of 626 by 414; a drag to 500 by 300 snaps back to 626 by 414.
    ''' </summary>
    Private Sub frmReports_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'make sure that the form retains its original layout
        If Me.Width < 626 Then
            Me.Width = 626
        End If

        If Me.Height < 414 Then
            Me.Height = 414
        End If

    End Sub


    ''' <summary>
    ''' Loads the picked query into the filter panel, then enables Save, Save As and Delete. If
    ''' loading raises an error, control goes to PROC_ERR and the three buttons keep their previous
    ''' state.
    ''' </summary>
    Private Sub cmbQueryName_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQueryName.AfterCloseUp

        On Error GoTo PROC_ERR


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        fp_RetrieveQuery()
        cmdSave.Enabled = True
        cmdSaveAs.Enabled = True
        cmdDelete.Enabled = True
    
        ' Lets pending paint messages run so the refilled controls show before the wait cursor is
        ' reset.
        System.Windows.Forms.Application.DoEvents()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

PROC_ERR:
        gp_ErrHandler(Err.Number, Err.Description, "frmReports_cmbqueryname_CloseUp")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Copies one saved query row into the filter panel. A blank name or a name with no matching
    ''' row leaves every control unchanged. Only the first matching row is used. The method has no
    ''' error handler, so a bad stored date or value makes the error surface in the calling handler.
    ''' </summary>
    Private Sub fp_RetrieveQuery()
        Dim iTempint As Short
        Dim stTempstring As String

        Dim stLookFor As String = ""


        stTempstring = Trim(cmbQueryName.Text) & ""

        If stTempstring <> "" Then

            ' The name is passed through gf_CleanString before it is embedded in the quoted Select
            ' filter expression.
            Dim objRows As System.Data.DataRow() = dSet.Tables("Qry").Select("QueryName='" & gf_CleanString(stTempstring) & "'")

            If objRows.Length > 0 Then
                fs_ReportWanted = objRows(0).Item("QueryReport") & ""
                ' The report name is written to the search box both before and after f_subFindRow,
                ' so the box ends up showing the saved report name even if that call changes it.
                CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = fs_ReportWanted
                Call f_subFindRow()
                CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = fs_ReportWanted
                cmbQueryName.Text = objRows(0).Item("QueryName") & ""
                txtQuery.Text = objRows(0).Item("QueryString") & ""

                ' A stored value that converts to -1, as VB converts True, becomes 1 (Checked); 0
                ' stays 0 (Unchecked). The same conversion is used for every QnOn flag below.
                iTempint = CType(objRows(0).Item("QueryAppend"), Short) * -1
                chkAppend.CheckState = CType(iTempint, CheckState)

                iTempint = CType(objRows(0).Item("Q1On"), Short) * -1
                chk1.CheckState = CType(iTempint, CheckState)
                opt1a.Checked = CBool(objRows(0).Item("Q1And"))

                ' When the And option comes back false, its paired Or option is set instead, so
                ' exactly one of the pair is chosen.
                If Not opt1a.Checked Then opt1o.Checked = True

                cmbField1.Text = objRows(0).Item("Q1Field") & ""

                stLookFor = objRows(0).Item("Q1From") & ""
                ' Blank stored dates are skipped, so the date control keeps whatever it showed
                ' before. Only this control is set through DateTime; the other three date controls
                ' take the date as text.
                If stLookFor.Trim <> "" Then dateFrom1.DateTime = CDate(stLookFor)

                stLookFor = objRows(0).Item("Q1To") & ""
                If stLookFor.Trim <> "" Then dateTo1.Text = CStr(CDate(stLookFor))

                iTempint = CType(objRows(0).Item("Q2On"), Short) * -1
                chk2.CheckState = CType(iTempint, CheckState)
                opt2a.Checked = CBool(objRows(0).Item("Q2And"))

                If Not opt2a.Checked Then opt2o.Checked = True

                cmbField2.Text = objRows(0).Item("Q2Field") & ""


                stLookFor = objRows(0).Item("Q2From") & ""
                If stLookFor.Trim <> "" Then dateFrom2.Text = CStr(CDate(stLookFor))

                stLookFor = objRows(0).Item("Q2To") & ""
                If stLookFor.Trim <> "" Then dateTo2.Text = CStr(CDate(stLookFor))

                iTempint = CType(objRows(0).Item("Q3On"), Short) * -1
                chk3.CheckState = CType(iTempint, CheckState)
                iTempint = CType(objRows(0).Item("Q4On"), Short) * -1
                chk4.CheckState = CType(iTempint, CheckState)
                iTempint = CType(objRows(0).Item("Q5On"), Short) * -1
                chk5.CheckState = CType(iTempint, CheckState)
                iTempint = CType(objRows(0).Item("Q6On"), Short) * -1
                chk6.CheckState = CType(iTempint, CheckState)

                opt3a.Checked = CBool(objRows(0).Item("Q3And"))
                If Not opt3a.Checked Then opt3o.Checked = True

                opt4a.Checked = CBool(objRows(0).Item("Q4And"))
                If Not opt4a.Checked Then opt4o.Checked = True

                opt5a.Checked = CBool(objRows(0).Item("Q5And"))
                If Not opt5a.Checked Then opt5o.Checked = True

                opt6a.Checked = CBool(objRows(0).Item("Q6And"))
                If Not opt6a.Checked Then opt6o.Checked = True

                cmbField3.Text = objRows(0).Item("Q3Field") & ""
                ' Only rows 3 to 6 refill their value lists, and only when a field name was
                ' stored. This happens before their From and To texts are assigned below.
                If cmbField3.Text.Trim <> "" Then fp_FillCombos(cmbField3)
                cmbField4.Text = objRows(0).Item("Q4Field") & ""
                If cmbField4.Text.Trim <> "" Then fp_FillCombos(cmbField4)
                cmbField5.Text = objRows(0).Item("Q5Field") & ""
                If cmbField5.Text.Trim <> "" Then fp_FillCombos(cmbField5)
                cmbField6.Text = objRows(0).Item("Q6Field") & ""
                If cmbField6.Text.Trim <> "" Then fp_FillCombos(cmbField6)

                cmbFrom3.Text = objRows(0).Item("Q3From") & ""
                cmbFrom4.Text = objRows(0).Item("Q4From") & ""
                cmbFrom5.Text = objRows(0).Item("Q5From") & ""
                cmbFrom6.Text = objRows(0).Item("Q6From") & ""

                cmbTo3.Text = objRows(0).Item("Q3To") & ""
                cmbTo4.Text = objRows(0).Item("Q4To") & ""
                cmbTo5.Text = objRows(0).Item("Q5To") & ""
                cmbTo6.Text = objRows(0).Item("Q6To") & ""

                ' The two query-level options are set separately from their own columns, QSand and
                ' QSOn, rather than one being derived from the other.
                optQSa.Checked = CBool(objRows(0).Item("QSand"))
                optQSo.Checked = CBool(objRows(0).Item("QSOn"))

                ' A null date-range column leaves the matching date-range combo as it was instead
                ' of clearing it.
                If IsDBNull(objRows(0).Item("Q1DateRange")) = False Then
                    cmbDate1.Text = objRows(0).Item("Q1DateRange") & ""
                End If

                If IsDBNull(objRows(0).Item("Q2DateRange")) = False Then
                    cmbDate2.Text = objRows(0).Item("Q2DateRange") & ""
                End If


            End If
        End If
    End Sub


    ''' <summary>
    ''' When focus leaves row 6's From box, row 6's value lists are refilled if its field changed
    ''' since fs_GotFocusText was recorded. A lone From value is then copied into To, and the row is
    ''' switched on only if either bound has text. Example: From "A" with To blank gives To "A" and
    ''' chk6 Checked; both blank gives Unchecked.
    ''' </summary>
    Private Sub cmbFrom6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrom6.Leave

        System.Windows.Forms.Application.DoEvents()

        If fs_GotFocusText <> cmbField6.Text And cmbField6.Text <> "" Then
            fp_FillCombos(cmbField6)
        End If


        If cmbFrom6.Text <> "" And cmbTo6.Text = "" Then
            cmbTo6.Text = Trim(cmbFrom6.Text)
        End If

        If Trim(cmbFrom6.Text) <> "" Or Trim(cmbTo6.Text) <> "" Then
            chk6.CheckState = CheckState.Checked
        Else
            chk6.CheckState = CheckState.Unchecked
        End If

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' One handler styles all eight From and To combos of rows 3 to 6 through gp_SetColorScheme.
    ''' </summary>
    Private Sub cmbFrom3_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFrom6.InitializeLayout, cmbFrom5.InitializeLayout, cmbFrom4.InitializeLayout, cmbFrom3.InitializeLayout, cmbTo4.InitializeLayout, cmbTo6.InitializeLayout, cmbTo5.InitializeLayout, cmbTo3.InitializeLayout

        gp_SetColorScheme(sender, False, False, False, False, 10, 0)

    End Sub

    ''' <summary>
    ''' Each From, To and field combo passes its key events and itself to gp_ddkeyup with the same
    ''' True flag.
    ''' </summary>
    Private Sub cmbFrom3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom3.KeyDown
        gp_ddkeyup(e, cmbFrom3, True)
    End Sub


    Private Sub cmbFrom4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom4.KeyDown
        gp_ddkeyup(e, cmbFrom4, True)
    End Sub


    Private Sub cmbFrom5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom5.KeyDown
        gp_ddkeyup(e, cmbFrom5, True)
    End Sub


    Private Sub cmbFrom6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom6.KeyDown
        gp_ddkeyup(e, cmbFrom6, True)
    End Sub

    Private Sub cmbTo3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo3.KeyDown
        gp_ddkeyup(e, cmbTo3, True)
    End Sub


    Private Sub cmbTo5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo5.KeyDown
        gp_ddkeyup(e, cmbTo5, True)
    End Sub


    Private Sub cmbTo6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo6.KeyDown
        gp_ddkeyup(e, cmbTo6, True)
    End Sub

    Private Sub cmbTo4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo4.KeyDown
        gp_ddkeyup(e, cmbTo4, True)
    End Sub

    ''' <summary>
    ''' The field pickers hide their column header. Their single visible column is 160 wide for rows
    ''' 1 and 2 and 130 for rows 3 to 6.
    ''' </summary>
    Private Sub cmbField2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField2.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 160
            .ColHeadersVisible = False
        End With

    End Sub

    ''' <summary>
    ''' Fills the filter combos first, then restores the kExpand toggle, checks notifications for
    ''' the current user and starts usage tracking. EndUsageTrack on close is the counterpart of
    ''' that last step.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        fp_FillFilterByCombos()

        ' The stored setting comes back as text; when nothing is stored, the default is the string
        ' form of False, so CBool yields False.
        CType(TB.Tools("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "kExpand", CStr(False)))

        '----------- begin notification message ----------------
        gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.RUNS_REPORTS)
        '-----------  end notification message -----------------
        If objBQInstrumentGlobal Is Nothing = False Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub


    Private Sub cmbField1_InitializeLayout_1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField1.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 160
            .ColHeadersVisible = False
        End With
    End Sub

    Private Sub cmbField3_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField3.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 130
            .ColHeadersVisible = False
        End With
    End Sub

    Private Sub cmbField4_InitializeLayout_1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField4.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 130
            .ColHeadersVisible = False
        End With

    End Sub

    Private Sub cmbField5_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField5.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 130
            .ColHeadersVisible = False
        End With
    End Sub

    Private Sub cmbField6_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField6.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 130
            .ColHeadersVisible = False
        End With
    End Sub

    Private Sub cmbField2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField2.KeyDown
        gp_ddkeyup(e, cmbField2, True)
    End Sub

    Private Sub cmbField1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField1.KeyDown
        gp_ddkeyup(e, cmbField1, True)
    End Sub

    Private Sub cmbField3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField3.KeyDown
        gp_ddkeyup(e, cmbField3, True)
    End Sub

    Private Sub cmbField4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField4.KeyDown
        gp_ddkeyup(e, cmbField4, True)
    End Sub

    Private Sub cmbField5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField5.KeyDown
        gp_ddkeyup(e, cmbField5, True)
    End Sub

    Private Sub cmbField6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField6.KeyDown
        gp_ddkeyup(e, cmbField6, True)
    End Sub

    ''' <summary>
    ''' After a field is picked for row 4, its value lists are refilled when the field is non-blank.
    ''' The chosen text is kept in fs_GotFocusText for later comparison, and row 4 is switched on. A
    ''' blank choice never unchecks the row.
    ''' </summary>
    Private Sub cmbField4_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField4.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If Trim(Me.cmbField4.Text) <> "" Then
            fp_FillCombos(cmbField4)
        End If
        fs_GotFocusText = cmbField4.Text
        ' Here sender is cmbField4 itself, read late-bound, so this tests the same text as the
        ' fill check above.
        If Trim(sender.Text) <> "" Then
            chk4.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 4, plus an extra DoEvents at the end so the refilled lists and check box
    ''' repaint.
    ''' </summary>
    Private Sub cmbField3_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField3.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If Trim(Me.cmbField3.Text) <> "" Then
            fp_FillCombos(cmbField3)
        End If
        fs_GotFocusText = cmbField3.Text
        If Trim(sender.Text) <> "" Then
            chk3.CheckState = CheckState.Checked
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Row 5 variant of the same refill, record and check-on sequence.
    ''' </summary>
    Private Sub cmbField5_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField5.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If Trim(Me.cmbField5.Text) <> "" Then
            fp_FillCombos(cmbField5)
        End If
        fs_GotFocusText = cmbField5.Text
        If Trim(sender.Text) <> "" Then
            chk5.CheckState = CheckState.Checked
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Row 6 variant; the fs_GotFocusText recorded here is what cmbFrom6_Leave compares against.
    ''' </summary>
    Private Sub cmbField6_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField6.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If Trim(Me.cmbField6.Text) <> "" Then
            fp_FillCombos(cmbField6)
        End If
        fs_GotFocusText = cmbField6.Text
        If Trim(sender.Text) <> "" Then
            chk6.CheckState = CheckState.Checked
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
