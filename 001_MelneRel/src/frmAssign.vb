' Lets the user pick a category (service fee schedule, expense fee schedule, budget or estimate)
' and an item within it, then shows projects either assigned to that item (AssignStatus 1) or not
' assigned to any item of that category (AssignStatus 0), and writes assignments back to the
' Project table. Choosing a row in cmbViewBy drives everything. It shows the matching item combo,
' loads that combo's rows into dsAssign once, and rebuilds the project grid from the combo text.
' Assigning runs one UPDATE per selected grid row, using the active row of the visible item combo.
' Window bounds, toolbar dock, sort and column layout are restored on load and saved on close.
Option Explicit On
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Public Class frmAssign
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection used for the item-combo fills and the project-grid query; the updates in
    ''' fp_AssignProject pass Nothing instead of this connection.
    ''' </summary>
    Public Property myConn As New OleDb.OleDbConnection
    ''' <summary>
    ''' Per-form cache of the item lists, holding tables named "SFS", "EFS", "Budget" and
    ''' "Estimate"; fp_FillDataSet queries a category only while its table is absent, so each list
    ''' is loaded at most once per form instance when the fill succeeds.
    ''' </summary>
    Dim dsAssign As New DataSet
#Region "  "

#Region " Procedure Name : fp_fillCombos                                  "
    ' *********************************************************************
    '   Procedure Name      : fp_fillCombos
    '   Parameters passed   : 
    '   Returns             : none
    '   Description         : this is to prepare the datasource for all the combos
    '  
    ' *********************************************************************
#End Region 'Procedure Name : fp_fillCombos

    ''' <summary>
    ''' Builds an in-memory table of the four view-by choices rather than querying them. The Val
    ''' column (0 to 3) is the key that fp_setVisibleInvisible, fp_FillDataSet and fp_AssignProject
    ''' switch on, while fp_fillProjectGrid switches on the display text. The ViewBy strings must
    ''' therefore stay identical to the Case labels there. Any exception is swallowed, which leaves
    ''' cmbViewBy unbound.
    ''' </summary>
    Private Sub fp_fillCombos()
        Try


            'gets selections for Viewby 
            Dim dtTable As New DataTable
            Dim drrow As DataRow

           
            ' Val is typed Int16; callers pass the cell value straight into Integer parameters and
            ' Select Case, relying on implicit conversion.
            dtTable.Columns.Add("ViewBy", System.Type.GetType("System.String"))
            dtTable.Columns.Add("Val", System.Type.GetType("System.Int16"))

            drrow = dtTable.NewRow
            drrow("ViewBy") = "Service Fee Schedule"
            drrow("Val") = 0
            dtTable.Rows.Add(drrow)

            drrow = dtTable.NewRow
            drrow("ViewBy") = "Expense Fee Schedule"
            drrow("Val") = 1
            dtTable.Rows.Add(drrow)

            drrow = dtTable.NewRow
            ' Display text comes from the global label array; fp_fillProjectGrid and
            ' fp_setVisibleInvisible read the same element, so the row and the grid filter stay in
            ' step when the label is customised.
            drrow("ViewBy") = gs_Budget_Cuslabels(0)
            drrow("Val") = 2
            dtTable.Rows.Add(drrow)

            drrow = dtTable.NewRow
            drrow("ViewBy") = gs_Estimate_Cuslabels(0)
            drrow("Val") = 3
            dtTable.Rows.Add(drrow)

            ' Binding gives cmbViewBy its rows, which frmAssign_Load then selects by index 0.
            cmbViewBy.DataSource = dtTable


            Dim strSQL As String
            strSQL = "SELECT Project.ProjectID, Project.ProjectName, Project.ClientID, " _
                & "Project.ProjectConType from Project  Where ProjectStatus <> 'Inactive';"

        Catch ex As Exception

        End Try

    End Sub

#Region " Procedure Name : frmAssign_FormClosed                           "
    ' *********************************************************************
    '   Procedure Name      : frmAssign_FormClosed
    '   Parameters passed   : none
    '   Returns             : none
    '   Description         : releases form variable from memory 
    '                         at closing of form  
    ' *********************************************************************
#End Region 'Procedure Name : frmAssign_FormClosed

    ''' <summary>
    ''' Saves window and grid layout while the controls still hold their current state, then stores
    ''' column visibility and ends usage tracking when the tracking object exists.
    ''' </summary>
    Private Sub frmAssign_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'call to routine to save position and size of form

        'TAR:340
        fp_saveReg()
        'setting shared property
        gp_SaveShowHideColumns(gridAssign, Me.Name)
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub

#Region " Procedure Name : frmAssign_Load                                "
    ' *********************************************************************
    '   Procedure Name      : frmAssign_Load
    '   Parameters passed   : object e- EventArgs
    '   Returns             : none
    '   Description         : loads form variable into memory
    ' *********************************************************************
#End Region 'Procedure Name : frmAssign_Load

    ''' <summary>
    ''' The order matters: the view-by rows must exist before row 0 can be selected, and the grid
    ''' must be bound before registry sort and column preferences are applied to its columns. The
    ''' first fp_fillProjectGrid call runs before any view-by row is selected; while cmbViewBy.Text
    ''' is still empty it takes the Case Else branch ("WHERE 1=2"). That binds a result with no rows
    ''' but with the grid's columns, so gridAssign_InitializeLayout can lay them out.
    ''' </summary>
    Private Sub frmAssign_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'call to procedure to fill dropdowns all dropdowns
        fp_fillCombos()

        'call to procedure to fill project ID grid 
        fp_fillProjectGrid()

        ' Selecting the first row raises cmbViewBy_RowSelected, which shows the service fee
        ' schedule combo, loads its list and refreshes the grid.
        cmbViewBy.SelectedRow = cmbViewBy.Rows(0)

        'set saved registry size and position of form
        fp_GetRegistrySettings()
        'setting shared property
        gp_GetShowHideColumns(gridAssign, Me.Name)
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
        ' Same permission test as fp_SetSecurity, which only shows a message. Here BeginInvoke
        ' posts Close to the message queue, so the form closes after the Load handler has returned
        ' rather than from inside it.
        If gb_SecurityOn And (gi_ProjectSec(0) = 0 Or gi_MainSec(16) = 0) Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End If
    End Sub

#Region " Procedure Name : fp_GetRegistrySettings                         "
    ' *********************************************************************
    '   Procedure Name      : fp_GetRegistrySettings
    '   Description         : this program gets the from position and size
    '                         and sets the form to saved size and
    '                         position in registry or default
    ' *********************************************************************
#End Region 'Procedure Name : fp_GetRegistrySettings

    ''' <summary>
    ''' Restores the layout written by fp_saveReg. A stored State of 2 maximizes the window;
    ''' otherwise the saved bounds are applied, defaulting to the top-left corner and the form's
    ''' minimum size when no value exists. All errors are ignored, leaving the designer layout.
    ''' </summary>
    Private Sub fp_GetRegistrySettings()
        Try
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> 2 Then
                Me.Left = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", 0)
                Me.Top = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", 0)
                Me.Height = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", Me.MinimumSize.Height)
                Me.Width = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", Me.MinimumSize.Width)
            Else
                Me.WindowState = FormWindowState.Maximized
            End If
            ' Only a stored value of "1" moves the first toolbar to the bottom; any other value
            ' keeps the designer's docking.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                Me.TB.Toolbars(0).DockedPosition = DockedPosition.Bottom
            End If
            gp_SortFromRegistry(gridAssign, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "")


            ' Applies saved grid preferences across all columns of the first band, so the grid
            ' must already have its columns bound.
            GetRegistrySettings.gp_GetPreferences(Me.Name, gridAssign, gridAssign.DisplayLayout.Bands(0).Columns.Count, False, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the window state, bounds, toolbar dock and grid column widths, row height and
    ''' positions under the form's name. A minimized window is first restored to Normal so the saved
    ''' bounds are its normal size rather than its minimized size. A maximized window saves only
    ''' State "2" and leaves the previous bounds in place for the next non-maximized start.
    ''' </summary>
    Private Sub fp_saveReg()
        Try
            If Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = FormWindowState.Normal
            End If
            If Me.WindowState <> FormWindowState.Maximized Then
                Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
            End If
            ' Saved whatever the window state, as the raw DockedPosition value;
            ' fp_GetRegistrySettings compares it with "1".
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

            ' Column widths, row height and column positions are saved for every column in the
            ' first band, whether visible or not.
            GetRegistrySettings.gp_RegistrySetColWidths(Me, gridAssign, gridAssign.DisplayLayout.Bands(0).Columns.Count)
            GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridAssign)
            GetRegistrySettings.gp_RegistrySetColPos(Me, gridAssign, gridAssign.DisplayLayout.Bands(0).Columns.Count)
        Catch ex As Exception
        End Try
    End Sub

#Region " Procedure Name : TB_ToolClick                                       "
    ' *********************************************************************
    '   Procedure Name      : TB_ToolClick
    '   Parameters passed   : object sender,
    '                         Infragistics.Win.UltraWinToolbars.ToolClickEventArgs e
    '   Returns             : none
    '   Description         : action taken when toolbar item is clicked
    ' *********************************************************************
#End Region 'Procedure Name : TB_ToolClick

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. Assign and unassign share fp_AssignProject with the
    ''' grid checkbox, so both paths behave identically.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim arrColNames() As String
        Dim arrColValues() As String
        Dim iIndx As Short
        Dim obj As clsCustomizeGridControl

        Select Case e.Tool.Key
            Case "kHelp"
                gp_ShowHelp(586, Me)
            Case "kPrint"
                ' ReDim(1) gives indexes 0 and 1, but only index 0 is filled, and iIndx passes 1
                ' alongside that single entry.
                ReDim arrColNames(1)
                ReDim arrColValues(1)
                Dim strViewByfld As String = cmbViewBy.Text
                ' The view-by text is passed as a quoted literal, e.g. Service Fee Schedule
                ' becomes 'Service Fee Schedule', under the report parameter name Type_Wanted.
                arrColValues(0) = "'" & strViewByfld & "'"
                iIndx = 1
                arrColNames(0) = "Type_Wanted"

                gp_PrintReportNET("PV", gs_ReportDir & "Project\Assigned.rpl", "", iIndx, arrColNames, arrColValues, "", True, "", False)
            Case "kClose"
                Me.Close()
            Case "kAssign"
                fp_AssignProject(True)
            Case "kUnAssign"
                fp_AssignProject(False)
            Case "kAutofit"
                ' The grid is passed as the untyped sender parameter.
                chkAutoFitColumns_CheckedChanged(gridAssign)
            Case "kBestFit"
                ' A new customizer is created on each click and applied to gridAssign.
                obj = New clsCustomizeGridControl
                obj.PerformBestFit(gridAssign, True)
        End Select
    End Sub

#Region " Procedure Name : chkAutoFitColumns_CheckedChanged                       "
    ' *********************************************************************
    '   Procedure Name      : chkAutoFitColumns_CheckedChanged
    '   Parameters passed   : object sender,
    '   Returns             : none
    '   Description         : Automatically chooses the column width according to the width of the data 
    '                         in the column.If the width of the data is greater than column width,it increases 
    '                         the column width or reduces the column width
    ' *********************************************************************
#End Region 'Procedure Name : chkAutoFitColumns_CheckedChanged

    ''' <summary>
    ''' The parameter is untyped, so DisplayLayout is resolved late-bound at run time. It switches
    ''' the passed grid between resizing all columns and no auto-fit, following the checked state of
    ''' the kAutoFit state button.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged(ByVal sender)
        If CType(TB.Tools("kAutoFit"), StateButtonTool).Checked Then
            sender.DisplayLayout.AutoFitStyle = mdlGDecl.AF_STYLE.ResizeAllColumns
        Else
            sender.DisplayLayout.AutoFitStyle = mdlGDecl.AF_STYLE.None
        End If
    End Sub


    ''' <summary>
    ''' Shows only the ViewBy text in the dropdown: the Val column and the headers are hidden, and
    ''' the text column is as wide as the control.
    ''' </summary>
    Private Sub cmbViewBy_InitializeLayout(ByVal sender As Object, _
             ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbViewBy.InitializeLayout

        cmbViewBy.DisplayMember = "ViewBy"
        cmbViewBy.ValueMember = "val"
        With cmbViewBy.DisplayLayout.Bands(0)
            .Columns("val").Hidden = True
        End With
        e.Layout.Bands(0).ColHeadersVisible = False
        e.Layout.Bands(0).Columns("ViewBy").Width = cmbViewBy.Width
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

#Region " Procedure Name : fp_FillDataSet                         "
    ' *********************************************************************
    '   Procedure Name      : fp_FillDataSet
    '   Parameters passed   : ByVal ShipType As Integer
    '   Returns             : none
    '   Description         : Fills field with the values from the database
    ' *********************************************************************
#End Region 'Procedure Name : Fill Dataset

    ''' <summary>
    ''' Lazily loads one category's item list into dsAssign and binds the matching combo. The data
    ''' source is set only on the first successful load, because the binding persists afterwards. If
    ''' Fill throws, the error is swallowed and the table may be absent, so a later selection of the
    ''' same category queries again.
    ''' </summary>
    Private Sub fp_FillDataSet(ByVal ShipType As Integer)
        Try
            Dim strSQL As String = ""
            Select Case ShipType

                Case 0
                    'SFS
                    If Not dsAssign.Tables.Contains("SFS") Then
                        strSQL = "SELECT  FeeSchedule.FSID, FeeSchedule.FSName, " _
                            & "FeeSchedule.Status FROM FeeSchedule;"

                        ' The Finally block disposes the adapter even when Fill fails.
                        Dim da As New OleDb.OleDbDataAdapter
                        Try
                            da = New OleDb.OleDbDataAdapter(strSQL, myConn)
                            da.Fill(dsAssign, "SFS")
                        Catch ex As Exception
                        Finally
                            da.Dispose()
                        End Try
                        cmbSFS.DataSource = dsAssign.Tables("SFS")
                    End If

                Case 1
                    'EFS
                    If Not dsAssign.Tables.Contains("EFS") Then
                        strSQL = "SELECT FeeScheduleExp.FSExpID, FeeScheduleExp.FSName, " _
                                & " FeeScheduleExp.Status FROM FeeScheduleExp;"

                        Dim da As New OleDb.OleDbDataAdapter
                        Try
                            da = New OleDb.OleDbDataAdapter(strSQL, myConn)
                            da.Fill(dsAssign, "EFS")
                        Catch ex As Exception
                        Finally
                            da.Dispose()
                        End Try
                        cmbEFS.DataSource = dsAssign.Tables("EFS")
                    End If
                Case 2
                    ' Budgets and estimates come from the same Budget table, told apart only by
                    ' IsEstimate (0 for Budget, -1 for Estimate). That is why cmbBudget and
                    ' cmbEstimate share one layout handler and why estimates are keyed by
                    ' BudgetID.
                    If Not dsAssign.Tables.Contains("Budget") Then
                        strSQL = "SELECT Budget.BudgetID, Budget.Status " _
                               & "FROM Budget  WHERE (((Budget.IsEstimate)=0));"

                        Dim da As New OleDb.OleDbDataAdapter
                        Try
                            da = New OleDb.OleDbDataAdapter(strSQL, myConn)
                            da.Fill(dsAssign, "Budget")
                        Catch ex As Exception
                        Finally
                            da.Dispose()
                        End Try
                        cmbBudget.DataSource = dsAssign.Tables("Budget")
                    End If

                Case 3
                    If Not dsAssign.Tables.Contains("Estimate") Then
                        strSQL = "SELECT Budget.BudgetID, Budget.Status " _
                            & "FROM Budget  WHERE (((Budget.IsEstimate)=-1));"


                        Dim da As New OleDb.OleDbDataAdapter
                        Try
                            da = New OleDb.OleDbDataAdapter(strSQL, myConn)
                            da.Fill(dsAssign, "Estimate")
                        Catch ex As Exception
                        Finally
                            da.Dispose()
                        End Try
                        cmbEstimate.DataSource = dsAssign.Tables("Estimate")
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to a new view-by choice. It switches which item combo is shown, ensures that combo
    ''' has its rows, then rebuilds the project grid. The grid refresh comes last because it reads
    ''' the visible combo's text.
    ''' </summary>
    Private Sub cmbViewBy_RowSelected(ByVal sender As Object, _
        ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) _
         Handles cmbViewBy.RowSelected
        If cmbViewBy.ActiveRow Is Nothing Then
            Exit Sub
        End If

        fp_setVisibleInvisible(cmbViewBy.ActiveRow.Cells("Val").Value)
        fp_FillDataSet(cmbViewBy.ActiveRow.Cells("Val").Value)
        fp_fillProjectGrid()
    End Sub

#Region " Procedure Name : fp_setVisibleInvisible                                       "
    ' *********************************************************************
    '   Procedure Name      : fp_setVisibleInvisible
    '   Parameters passed   : BYVal ShipType As Integer
    '   Returns             : none
    '   Description         : Sets the visibility for the combo boxes at runtime
    ' *********************************************************************
#End Region 'Procedure Name : fp_setVisibleInvisible

    ''' <summary>
    ''' Exactly one of the four item combos is made visible and brought to the front, and the other
    ''' three are hidden and sent back. The label is set to match. A value outside 0 to 3 changes
    ''' nothing.
    ''' </summary>
    Private Sub fp_setVisibleInvisible(ByVal ShipType As Integer)
        Try
            Select Case ShipType
                Case 0
                    'SFS
                    cmbSFS.Visible = True
                    cmbSFS.BringToFront()
                    cmbEFS.Visible = False
                    cmbEFS.SendToBack()
                    cmbBudget.Visible = False
                    cmbBudget.SendToBack()
                    cmbEstimate.Visible = False
                    cmbEstimate.SendToBack()

                    lblViewByItem.Text = "Service Fee Schedule:"

                Case 1
                    'Efs
                    cmbSFS.Visible = False
                    cmbSFS.SendToBack()
                    cmbEFS.Visible = True
                    cmbEFS.BringToFront()
                    cmbBudget.Visible = False
                    cmbBudget.SendToBack()
                    cmbEstimate.Visible = False
                    cmbEstimate.SendToBack()

                    lblViewByItem.Text = "Expense Fee Schedule:"

                Case 2
                    'Budget
                    cmbSFS.Visible = False
                    cmbSFS.SendToBack()
                    cmbEFS.Visible = False
                    cmbEFS.SendToBack()
                    cmbBudget.Visible = True
                    cmbBudget.BringToFront()
                    cmbEstimate.Visible = False
                    cmbEstimate.SendToBack()

                    lblViewByItem.Text = gs_Budget_Cuslabels(0) & ":"

                Case 3
                    'Estimate
                    cmbSFS.Visible = False
                    cmbSFS.SendToBack()
                    cmbEFS.Visible = False
                    cmbEFS.SendToBack()
                    cmbBudget.Visible = False
                    cmbBudget.SendToBack()
                    cmbEstimate.Visible = True
                    cmbEstimate.BringToFront()

                    lblViewByItem.Text = gs_Estimate_Cuslabels(0) & ":"
            End Select
        Catch ex As Exception
        End Try
    End Sub

#Region " Procedure Name : fp_fillProjectGrid                            "
    ' *********************************************************************
    '   Procedure Name      : fp_fillProjectGrid
    '   Parameters passed   : none
    '   Returns             : none
    '   Description         : fills the projectgrid based on the actionSelected
    ' *********************************************************************
#End Region 'Procedure Name : fp_fillProjectGrid


    ''' <summary>
    ''' Builds the project list as a UNION of two queries. The first selects projects whose category
    ''' column equals the visible combo's text, marked AssignStatus 1. The second selects projects
    ''' whose column is NULL or empty, marked 0. Projects assigned to a different item of the same
    ''' category appear in neither half. For example, Service Fee Schedule with cmbSFS text A1
    ''' produces "... WHERE Project.FSID='A1' UNION ... WHERE (Project.FSID IS NULL OR Project.FSID
    ''' ='');".
    ''' </summary>
    Private Sub fp_fillProjectGrid()

        Dim strSQL As String
        Dim sCriteria As String
        Dim SAssignSql As String
        Dim sUnAssignSql As String
        'Get selected value from ViewBy dropdown 
        Dim strViewByfld As String = String.Concat(Me.cmbViewBy.Text, "")

        ' (0+1) and (0+0) yield a computed AssignStatus column, which gridAssign_InitializeLayout
        ' shows as a checkbox.
        sAssignSql = "SELECT (0+1) AS AssignStatus, Project.ProjectID, Project.ProjectName, Project.ClientID, " & _
                     "Project.ProjectConType FROM Project "
        sUnAssignSql = "SELECT (0+0) As AssignStatus, Project.ProjectID, Project.ProjectName, Project.ClientID, " & _
                       "Project.ProjectConType FROM Project "

        ' Matches the display text, so these Case values must equal the strings fp_fillCombos puts
        ' in cmbViewBy.
        Select Case strViewByfld
            Case "Service Fee Schedule"
                'SFS
                'Project Grid should show ALL project with SFSID as the selected one
                If cmbSFS.Text <> "" Then
                    sCriteria = cmbSFS.Text()
                End If
                ' Single quotes are doubled for the SQL literal, e.g. O'Hare becomes O''Hare.
                sAssignSql = sAssignSql & " WHERE Project.FSID='" & Replace(sCriteria, "'", "''") & "'"
                sUnAssignSql = sUnAssignSql & " WHERE (Project.FSID IS NULL OR Project.FSID ='')"

            Case "Expense Fee Schedule"
                'EFS
                If cmbEFS.Text <> "" Then
                    sCriteria = cmbEFS.Text()
                End If
                sAssignSql = sAssignSql & " WHERE Project.FSExpID='" & Replace(sCriteria, "'", "''") & "'"
                sUnAssignSql = sUnAssignSql & " WHERE (Project.FSExpID IS NULL OR Project.FSExpID ='')"

            Case gs_Budget_Cuslabels(0)
                If cmbBudget.Text <> "" Then
                    sCriteria = cmbBudget.Text()
                End If
                sAssignSql = sAssignSql & " WHERE Project.BudgetID='" & Replace(sCriteria, "'", "''") & "'"
                sUnAssignSql = sUnAssignSql & " WHERE (Project.BudgetID IS NULL OR Project.BudgetID ='')"

            Case gs_Estimate_Cuslabels(0)
                If cmbEstimate.Text <> "" Then
                    sCriteria = cmbEstimate.Text()
                End If
                sAssignSql = sAssignSql & " WHERE Project.EstimateID='" & Replace(sCriteria, "'", "''") & "'"
                sUnAssignSql = sUnAssignSql & " WHERE (Project.EstimateID IS NULL OR Project.EstimateID ='')"

            ' WHERE 1=2 returns no rows but keeps the column shape, so the grid still gets its
            ' columns.
            Case Else
                sAssignSql = sAssignSql & " WHERE 1=2"
                sUnAssignSql = sUnAssignSql & " WHERE 1=2"
        End Select
        'Populate Grid only if one value is selected in the view By listBox
        If strViewByfld <> "" And sCriteria = "" Then Exit Sub

        ' Both halves already end in a WHERE clause, so the active-only filter is appended to each
        ' with AND.
        If chkActiveOnly.Checked = True Then
            sAssignSql = sAssignSql & " AND (Project.ProjectStatus = 'Active')"
            sUnAssignSql = sUnAssignSql & " AND (Project.ProjectStatus = 'Active')"
        End If

        ' UNION also removes duplicate rows across the two halves.
        strSQL = sAssignSql & " UNION " & sUnAssignSql & ";"
        gridAssign.DataSource = gf_GetDataTable(strSQL, myConn)
    End Sub


    ''' <summary>
    ''' Handles both cmbBudget and cmbEstimate, because both are bound to the same BudgetID/Status
    ''' columns from the Budget table.
    ''' </summary>
    Private Sub cmbBudget_InitializeLayout(ByVal sender As Object, _
             ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbBudget.InitializeLayout, cmbEstimate.InitializeLayout
        Dim layout As UltraGridLayout = e.Layout
        With layout.Bands(0)
            .Columns("BudgetID").Header.Caption = "ID"
            .Columns("BudgetID").Header.VisiblePosition = 0
            .Columns("BudgetID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("BudgetID").CellAppearance.TextHAlign = HAlign.Left

            .Columns("Status").Header.Caption = "Status"
            .Columns("Status").Width = 55
            .Columns("Status").Header.VisiblePosition = 1
            .Columns("Status").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("Status").CellAppearance.TextHAlign = HAlign.Left
        End With
        gp_SetColorScheme(sender, True, True, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Captions, widths, order and alignment for the expense fee schedule dropdown; the column keys
    ''' must match the FeeScheduleExp query in fp_FillDataSet.
    ''' </summary>
    Private Sub cmbEFS_InitializeLayout(ByVal sender As Object, _
             ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEFS.InitializeLayout
        Dim layout As UltraGridLayout = e.Layout
        With layout.Bands(0)
            .Columns("FSExpID").Header.Caption = "ID"
            .Columns("FSExpID").Header.VisiblePosition = 0
            .Columns("FSExpID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("FSExpID").CellAppearance.TextHAlign = HAlign.Left

            .Columns("FSName").Header.Caption = "Name"
            .Columns("FSName").Width = 130
            .Columns("FSName").Header.VisiblePosition = 1
            .Columns("FSName").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("FSName").CellAppearance.TextHAlign = HAlign.Left

            .Columns("Status").Header.Caption = "Status"
            .Columns("Status").Width = 55
            .Columns("Status").Header.VisiblePosition = 2
            .Columns("Status").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("Status").CellAppearance.TextHAlign = HAlign.Left
        End With
        gp_SetColorScheme(sender, True, True, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Same layout as the expense combo but keyed on FSID from the FeeSchedule query.
    ''' </summary>
    Private Sub cmbSFS_InitializeLayout(ByVal sender As Object, _
             ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbSFS.InitializeLayout
        Dim layout As UltraGridLayout = e.Layout
        With layout.Bands(0)
            .Columns("FSID").Header.Caption = "ID"
            .Columns("FSID").Header.VisiblePosition = 0
            .Columns("FSID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("FSID").CellAppearance.TextHAlign = HAlign.Left

            .Columns("FSName").Header.Caption = "Name"
            .Columns("FSName").Width = 130
            .Columns("FSName").Header.VisiblePosition = 1
            .Columns("FSName").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("FSName").CellAppearance.TextHAlign = HAlign.Left

            .Columns("Status").Header.Caption = "Status"
            .Columns("Status").Width = 55
            .Columns("Status").Header.VisiblePosition = 2
            .Columns("Status").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("Status").CellAppearance.TextHAlign = HAlign.Left
        End With
        gp_SetColorScheme(sender, True, True, True, True, 10, 0)
    End Sub

#Region " Procedure Name : cmbBudget_KeyUp                                   "
    ' *********************************************************************
    '   Procedure Name      : cmbBudget_KeyUp
    '   Parameters passed   : object sender, System.Windows.Forms.KeyEventArgs e
    '   Returns             : none
    '   Description         : handles key release in the budget combobox
    ' *********************************************************************
#End Region 'Procedure Name : cmbBudget_KeyUp

    Private Sub cmbBudget_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBudget.KeyUp
        Try

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' A new item in any of the four combos refreshes the project grid for that item.
    ''' </summary>
    Private Sub cmbBudget_RowSelected(ByVal sender As Object, _
        ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) _
         Handles cmbBudget.RowSelected, cmbSFS.RowSelected, cmbEFS.RowSelected, cmbEstimate.RowSelected
        fp_fillProjectGrid()
    End Sub

#Region " Procedure Name : gridAssign_CellChange                          "
    ' *********************************************************************
    '   Procedure Name      : gridAssign_CellChange
    '   Parameters passed   : Infragistics.Win.UltraWinGrid.CellEventArgs e
    '   Returns             : none
    '   Description         : assigns or unassigns the project when its
    '                         assign mark is changed
    ' *********************************************************************
#End Region 'Procedure Name : gridAssign_CellChange

    ''' <summary>
    ''' Reacts to a click on the AssignStatus checkbox. When security is on and gi_ProjectSec(10) is
    ''' not 1, the edit is cancelled, the same rule fp_SetSecurity uses to disable the toolbar
    ''' buttons. A Value of 0 leads to an assign and any other value to an unassign. The work is
    ''' done by fp_AssignProject on the selected rows, not only the clicked cell.
    ''' </summary>
    Private Sub gridAssign_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridAssign.CellChange
        Dim ctlCell As Infragistics.Win.UltraWinGrid.UltraGridCell = e.Cell
        ' assign/unassign mark is clicked so assign the project 
        If ctlCell.Column.Key = "AssignStatus" Then
            If gb_SecurityOn And gi_ProjectSec(10) <> 1 Then
                ctlCell.CancelUpdate()
                Exit Sub
            End If
            If ctlCell.Value = 0 Then
                'assign selected project
                fp_AssignProject(True)
            Else
                'unassign selected project
                fp_AssignProject(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens that project in the project form.
    ''' </summary>
    Private Sub gridAssign_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridAssign.DoubleClickRow
        fp_OpenProject()
    End Sub

    ''' <summary>
    ''' Lays out the project grid: the AssignStatus checkbox comes first and is narrow, and captions
    ''' come from the customisable label arrays. A click on a data column selects the row instead of
    ''' editing it, so only the checkbox is editable.
    ''' </summary>
    Private Sub gridAssign_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridAssign.InitializeLayout
        gp_SetColorScheme(sender, True, True, True, True, 10, 0)
        gridAssign.DisplayLayout.ColumnChooserEnabled = DefaultableBoolean.True
        With e.Layout.Bands(0)
            .Columns("AssignStatus").Header.Caption = ""
            .Columns("AssignStatus").Width = 20
            .Columns("AssignStatus").Header.VisiblePosition = 0
            .Columns("AssignStatus").Style = ColumnStyle.CheckBox
            .Columns("AssignStatus").AllowRowFiltering = DefaultableBoolean.False

            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0)
            .Columns("ProjectID").Width = 130
            .Columns("ProjectID").Header.VisiblePosition = 1
            .Columns("ProjectID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("ProjectID").CellAppearance.TextHAlign = HAlign.Left
            .Columns("ProjectID").CellClickAction = CellClickAction.RowSelect

            .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
            .Columns("ProjectName").Width = 130
            .Columns("ProjectName").Header.VisiblePosition = 2
            .Columns("ProjectName").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("ProjectName").CellAppearance.TextHAlign = HAlign.Left
            .Columns("ProjectName").CellClickAction = CellClickAction.RowSelect

            .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0)
            .Columns("ClientID").Width = 130
            .Columns("ClientID").Header.VisiblePosition = 3
            .Columns("ClientID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("ClientID").CellAppearance.TextHAlign = HAlign.Left
            .Columns("ClientID").CellClickAction = CellClickAction.RowSelect

            .Columns("ProjectConType").Header.Caption = "Contract Type"
            .Columns("ProjectConType").Width = 130
            .Columns("ProjectConType").Header.VisiblePosition = 4
            .Columns("ProjectConType").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("ProjectConType").CellAppearance.TextHAlign = HAlign.Left
            .Columns("ProjectConType").CellClickAction = CellClickAction.RowSelect

            ' Extended selection lets several rows be selected, and fp_AssignProject updates each
            ' selected row.
            .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
            .Override.HeaderClickAction = HeaderClickAction.SortMulti
        End With
        e.Layout.Bands(0).Override.AllowRowFiltering = DefaultableBoolean.True

        Dim strGridName As String = ""
        strGridName = "AssignStatus"
        gp_SetColumnChooser(gridAssign, strGridName)

    End Sub

    ''' <summary>
    ''' Builds "Update Project SET &lt;column&gt;=" from the view-by value and takes the item ID
    ''' from the active row of the matching combo. It returns without changes when that combo has no
    ''' active row. It then runs one UPDATE per selected grid row, falling back to the active row
    ''' when nothing is selected. Assigning uses the quoted ID, e.g. Update Project SET  FSID='A1'
    ''' WHERE ProjectID='P1'; unassigning writes SQL null.
    ''' </summary>
    Private Sub fp_AssignProject(ByVal pFlagAssign As Boolean)
        Dim strSql As String = "Update Project SET "
        Dim strValue As String
        Select Case cmbViewBy.ActiveRow.Cells("Val").Value
            Case 0
                'SFS
                If Not (cmbSFS.ActiveRow Is Nothing) Then
                    strSql &= " FSID="
                    strValue = cmbSFS.ActiveRow.Cells("FSID").Value
                Else
                    Exit Sub
                End If
            Case 1
                'EFS
                If Not (cmbEFS.ActiveRow Is Nothing) Then
                    strSql &= " FSExpID="
                    strValue = cmbEFS.ActiveRow.Cells("FSExpID").Value
                Else
                    Exit Sub
                End If
            Case 2
                'Budget
                If Not (cmbBudget.ActiveRow Is Nothing) Then
                    strSql &= " BudgetID="
                    strValue = cmbBudget.ActiveRow.Cells("BudgetID").Value
                Else
                    Exit Sub
                End If
            Case 3
                'Estimate
                If Not (cmbEstimate.ActiveRow Is Nothing) Then
                    strSql &= " EstimateID="
                    ' The estimate combo is bound to the Budget query, so its ID column is
                    ' BudgetID even though the target column is EstimateID.
                    strValue = cmbEstimate.ActiveRow.Cells("BudgetID").Value
                Else
                    Exit Sub
                End If
        End Select

        If pFlagAssign = True Then
            strSql &= "'" & Replace(strValue, "'", "''") & "'"
            strSql &= " WHERE ProjectID="
            Dim objRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim strProjID As String
            Dim strSql1 As String
            ' With no selection, the active row is selected so a single-row action still finds a
            ' row to update.
            If gridAssign.Selected.Rows.Count <= 0 Then
                If Not gridAssign.ActiveRow Is Nothing Then
                    gridAssign.ActiveRow.Selected = True
                End If
            End If
            If gridAssign.Selected.Rows Is Nothing Then
                Exit Sub
            End If
            ' Each row gets its own statement built from the shared prefix; the ProjectID is
            ' quoted with doubled single quotes and followed by a semicolon.
            For Each objRow In gridAssign.Selected.Rows
                strProjID = "'" & Replace(objRow.Cells("ProjectID").Value & "", "'", "''") & "';"
                strSql1 = strSql & strProjID
                ' Only a positive result from gf_ExecuteQuery updates the row's checkbox and shows
                ' a confirmation, so the message appears once per updated row.
                If gf_ExecuteQuery(strSql1, Nothing) > 0 Then
                    ' Setting the cell and calling Update commits the new mark to the bound row,
                    ' so the grid matches the database without being requeried.
                    objRow.Cells("AssignStatus").Value = 1
                    objRow.Update()
                    gp_ShowConfirmMessage("Project Assigned", False)
                End If
            Next
        Else
            ' null is written unquoted so the column becomes SQL NULL; the unassigned half of
            ' fp_fillProjectGrid's query then lists the project.
            strSql &= "null"
            strSql &= " WHERE ProjectID="
            Dim objRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim strProjID As String
            Dim strSql1 As String
            If gridAssign.Selected.Rows.Count <= 0 Then
                If Not gridAssign.ActiveRow Is Nothing Then
                    gridAssign.ActiveRow.Selected = True
                End If
            End If
            If gridAssign.Selected.Rows Is Nothing Then
                Exit Sub
            End If
            For Each objRow In gridAssign.Selected.Rows
                strProjID = "'" & Replace(objRow.Cells("ProjectID").Value & "", "'", "''") & "';"
                strSql1 = strSql & strProjID
                If gf_ExecuteQuery(strSql1, Nothing) > 0 Then
                    objRow.Cells("AssignStatus").Value = 0
                    objRow.Update()
                    gp_ShowConfirmMessage("Project UnAssigned", False)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Toggling the active-only checkbox rebuilds the grid with or without the ProjectStatus =
    ''' 'Active' filter.
    ''' </summary>
    Private Sub chkActiveOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiveOnly.Click
        fp_fillProjectGrid()
    End Sub

#Region " Procedure Name : fp_OpenProject                                  "
    ' *********************************************************************
    '   Procedure Name      : fp_OpenProject
    '   Parameters passed   : none
    '   Returns             : none
    '   Description         : if allowed by security,opens project record
    ' *********************************************************************
#End Region 'Procedure Name : fp_OpenProject

    ''' <summary>
    ''' Opens the project form as an MDI child of the main form, puts the active row's trimmed
    ''' ProjectID into its kSearch text box and calls txtIDSearch_Validating to load that project.
    ''' It does nothing without an active row or when no project form instance is returned, and
    ''' errors are swallowed.
    ''' </summary>
    Private Sub fp_OpenProject()

        Try
            If Not gridAssign.ActiveRow Is Nothing Then
                Dim frmActive As frmProject = frmProject.DefInstance()
                If frmActive Is Nothing Then Exit Sub
                frmActive.MdiParent = frmMain.DefInstance
                frmActive.Show()
                CType(frmActive.TB.Tools("kSearch"), TextBoxTool).Text = gridAssign.ActiveRow.Cells("ProjectID").Text.Trim

                frmActive.txtIDSearch_Validating()
                frmActive.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region " Procedure Name :  fp_SetSecurity                "
    ' *********************************************************************
    '   Procedure Name      :  fp_SetSecurity
    '   Parameters passed   : None
    '   Returns             : None
    '   Description         : Used to set the Tools Security
    ' *********************************************************************
#End Region 'Procedure Name : fp_SetSecurity

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent. When security is on and either
    ''' permission entry is 0, it only shows a message and returns; frmAssign_Load closes the form
    ''' on the same test. Otherwise, with security on, the Assign and UnAssign tools are enabled
    ''' only when gi_ProjectSec(10) is 1. With security off the tools keep their designer state.
    ''' </summary>
    Private Sub fp_SetSecurity()
        Try
            ' if the security is on then check the security 
            If gb_SecurityOn And (gi_ProjectSec(0) = 0 Or gi_MainSec(16) = 0) Then
                MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If gb_SecurityOn = True Then
                If gi_ProjectSec(10) = 1 Then
                    TB.Tools("kAssign").SharedProps.Enabled = True
                    TB.Tools("kUnAssign").SharedProps.Enabled = True
                Else
                    TB.Tools("kAssign").SharedProps.Enabled = False
                    TB.Tools("kUnAssign").SharedProps.Enabled = False
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

#Region " Constructor : frmAssign()                                "
    ' *********************************************************************
    '     Constructor         : frmAssign()
    '   Parameters passed	: none
    '   Returns             : none
    '   Description         : this sets the security parameters of the tools
    '                         when the form is loaded
    ' *********************************************************************
#End Region 'Constructor : frmAssign()

    ''' <summary>
    ''' InitializeComponent must run before fp_SetSecurity, because that method reads the TB toolbar
    ''' tools it creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '   This call is required by the Windows Form Designer.
        InitializeComponent()
        fp_SetSecurity()
        '   Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

End Class
