' A client list for the retainer history screen, with each client's projects attached as child
' rows and the result shown in gridClient. On first use subInitializeForm restores the window and
' toolbar state from the registry, points the OleDb commands at the shared connection, and runs
' fp_SetFilters. fp_SetFilters builds the client SQL from the filter controls and calls
' fp_PopulateGrid when that SQL has changed. fp_PopulateGrid picks an employee-restricted,
' filtered or unfiltered query, then fills dsClient and links projects to clients. fs_FilterString
' and fs_WhereClause carry the filter between these methods, and the close handler writes the
' window, grid and filter state back under the same registry keys.
Partial Public Class frmRetainerHistory
    Inherits System.Windows.Forms.Form


    Public Shared Property DefInstance() As frmRetainerHistory
        Get
            ' The form is built lazily and rebuilt after it has been disposed, so a closed form is
            ' never handed out again.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRetainerHistory()
                m_InitializingDefInstance = False
            End If
            ' When fbAllowRead is off, the cached form is dropped and Nothing is returned. The
            ' next read made with permission therefore builds a fresh instance.
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmRetainerHistory)
            m_vb6FormDefInstance = Value
        End Set
    End Property


    Private Sub subInitializeForm()

        Try
            isLoading = True
            'set up the global db connection
            gp_cnGlobal(True)

            'get the Size and position of the form from the registry
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                ' These defaults (0, 0, 648, 440) apply only when no bounds have been saved. State
                ' "2" is what the close handler writes for a maximized window, so that case skips
                ' the bounds and maximizes instead.
                Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "648")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "440")))
                System.Windows.Forms.Application.DoEvents()
            Else
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If

            'splitter for filter row
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
            End If

            ' When the first security entry is zero the delete tool is disabled. Any other value
            ' leaves it as designed.
            If CDbl(CDbl(gi_RetainerHistorySec(0))) = CDbl(0) Then
                Me.TBPayment.Tools.Item("kDelete").SharedProps.Enabled = False
            End If

            gp_SetTabs(Me.ssTabRH)

            ''Label customization code starts here 
            Me.subSetCusLabels()

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'read AutoFitSetting From the registry
            CType(Me.TB.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "False")

            ' All four adapter commands share cnGlobal, which gp_cnGlobal has just set up. This
            ' must happen before fp_SetFilters, because that call can lead to fp_PopulateGrid
            ' filling through the adapter.
            Me.OleDbSelectCommand1.Connection = cnGlobal
            Me.OleDbInsertCommand1.Connection = cnGlobal
            Me.OleDbDeleteCommand1.Connection = cnGlobal
            Me.OleDbUpdateCommand1.Connection = cnGlobal


            fi_AddNew = 0

            'set Active only to true
            chkActiveOnly.CheckState = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\Filters", chkActiveOnly.Name, "1")

            'set the AFC setting for the filter row 
            CType(Me.TBFilter.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFCFilter", "False")

            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Read Filter Settings.."

            ' The filters are applied before binding, so the Clients table exists when
            ' fp_BindControls and the column-default lines below refer to it.
            fp_SetFilters()

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            fp_BindControls()

            f_TableClient = dsClient.Tables("Clients")

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' New client rows start with 0 in these flags instead of DBNull.
            dsClient.Tables("Clients").Columns("Joint_Invoice").DefaultValue = 0
            dsClient.Tables("Clients").Columns("Email_Invoice").DefaultValue = 0


        
                ' This CurrencyManager is the one that drives txtCliID and txtCliCo, so moving its
                ' Position changes which client those boxes show.
                ClientCrcyMgr = CType(BindingContext.Item(dsClient.Tables("Clients")), CurrencyManager)

            ' fb_NoClients is only ever set to True here. An empty result leaves it on and a
            ' non-empty result leaves it as it was.
            If dsClient.Tables("Clients").Rows.Count < 1 Then
                fb_NoClients = True
            End If


            ' Set up the display of the grid, restoring col widths
            gp_SortFromRegistry(gridClient, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "")
            ' These registry key pairs match the ones SaveGridSort writes when the form closes.
            gp_SortFromRegistry(gridClientID, Me.Name, "RECORDSOURCECLID", "RECORDSORTCLID", "")

            ' Set the column widths to saved value in the registration file
            GetRegistrySettings.gp_GetPreferences((Me.Name), gridClient, gridClient.DisplayLayout.Bands(0).Columns.Count, False, False)
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Loading Table.."
            fi_FormActive = True
            ' isLoading stays True for the whole setup. On an exception the Catch block leaves it
            ' set and only restores the cursor and shows the error.
            isLoading = False

            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("Error Occured while loading form: " & ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf, "Billquick 2008", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try

    End Sub

    ''' <summary>
    ''' The bindings are added against the Clients table itself, so they follow the same
    ''' CurrencyManager that subInitializeForm captures.
    ''' </summary>
    Private Sub fp_BindControls()

        'Bind to the controls
        txtCliID.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientID")
        txtCliCo.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientCompany")

    End Sub

    ''' <summary>
    ''' Turns chkClient, gridClientID's selection and chkActiveOnly into the client SELECT. It
    ''' stores the WHERE part in fs_WhereClause for fp_PopulateGrid's project query and reloads the
    ''' grid only when the full SQL differs from the previous one.
    ''' </summary>
    Private Sub fp_SetFilters()
        'build filter string based on viewing options
        Dim l_iCount As Integer

        Dim ls_tempFilterString As String
        Dim ls_TempProjectString As String
        Dim lb_ClientFlag As Boolean = False
        On Error GoTo ERROR_fp_SetFilters

            ls_TempProjectString = ""

            ' The previous SQL is kept so that an unchanged filter can return early without
            ' requerying.
            ls_tempFilterString = fs_FilterString

            'set up filter by client ID
            Select Case chkClient.CheckState

                Case System.Windows.Forms.CheckState.Checked
                    'Client Code filter
                    lb_ClientFlag = True

                    'build client filter
                    If (gridClientID.Selected.Rows.Count < 1) Then
                        ' With the client filter checked but no IDs selected, no ID clause is
                        ' added. lb_ClientFlag is already True, though, so the kFilters button
                        ' still shows as checked.
                        GoTo CheckActivematch
                    End If

                    If ls_TempProjectString <> "" Then
                        ls_TempProjectString = ls_TempProjectString + " AND "
                    End If

                    ls_TempProjectString = ls_TempProjectString + "(Client.ClientID IN("
                    For l_iCount = 0 To gridClientID.Selected.Rows.Count - 1
                        ' Single quotes are doubled for the SQL literal, so an ID O'B becomes
                        ' 'O''B'.
                        ls_TempProjectString = ls_TempProjectString & "'" & Replace(Trim(gridClientID.Selected.Rows(l_iCount).Cells("ClientID").Value), "'", "''") & "',"
                    Next
                    'set the variable with the constructed string dropping the last comma
                    ls_TempProjectString = ls_TempProjectString.Substring(0, ls_TempProjectString.Length - 1) + ")) "

            End Select

CheckActivematch:
            'set up filter by Active only
            Select Case chkActiveOnly.CheckState

                Case System.Windows.Forms.CheckState.Checked
                    If ls_TempProjectString <> "" Then
                        ls_TempProjectString = ls_TempProjectString + " AND "

                    End If

                    ' When both filters apply the result is "(...IN(...)) AND  (Client.Status =
                    ' 'Active') ". The Active filter on its own does not mark kFilters as checked.
                    ls_TempProjectString = ls_TempProjectString + " (Client.Status = 'Active') "
            End Select

            ' Toolbar events are switched off while Checked is set, so this change does not raise
            ' toolbar events back into the form's handlers.
            Me.TB.Tools.ToolbarsManager.EventManager.AllEventsEnabled = False
            'set the status of the filter check button based on the filters
            If lb_ClientFlag Then
                CType(Me.TB.Tools.Item("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
            Else
                CType(Me.TB.Tools.Item("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            End If
            Me.TB.Tools.ToolbarsManager.EventManager.AllEventsEnabled = True

            If Trim(ls_TempProjectString) <> "" Then
                ls_TempProjectString = " WHERE " & ls_TempProjectString
            Else
                ls_TempProjectString = ""
            End If

            ' fs_WhereClause holds either " WHERE ..." or an empty string. fp_PopulateGrid appends
            ' it directly to its project subquery.
            fs_WhereClause = ls_TempProjectString

            ls_TempProjectString = "SELECT ClientID, ClientLName, ClientFName, ClientCompany, Joint_Invoice, Email_Invoice FROM Client " & ls_TempProjectString
            fs_FilterString = ls_TempProjectString

            If ls_tempFilterString = fs_FilterString Then
                Exit Sub
            End If

            'set the data set to Nothing so it will refresh with the current filter
            gridClient.DataSource = Nothing
            fp_PopulateGrid()
            Exit Sub

ERROR_fp_SetFilters:
            gp_ErrHandler(Err.Number, ErrorToString(), "frmRetainerHistory_fp_SetFilters", False, True)
    End Sub

    Private Sub chkClient_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkClient.CheckStateChanged

        ' This makes sure a client row is selected whenever the client filter is toggled, choosing
        ' the first row if nothing is selected.
        If gridClient.Rows.Count > 0 Then
            If gridClient.Selected.Rows.Count = 0 Then
                gridClient.Rows(0).Selected = True
                gridClient.Rows(0).Activated = True
            End If
        End If

    End Sub

   
    Private Sub frmRetainerHistory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If gridClient.Rows.Count > 0 Then
            gridClient.Rows(0).Selected = True
            gridClient.Rows(0).Activated = True
        End If

        ' Grid events are switched on here, before the grid is refilled, so the population below
        ' raises them.
        gridClient.EventManager.AllEventsEnabled = True
        fp_PopulateGrid()

        fp_gridRHReceived()

        fp_gridRHUsed()

        fp_PopulateFilterCombos()

        ' The saved filter state is restored only after fp_PopulateFilterCombos has given
        ' gridClientID its rows.
        gp_GetFilterSettings(Me.Name, chkClient, gridClientID, txtClientIDSel)

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
        Me.Tag = "Retainer History"


    End Sub

    Private Sub frmRetainerHistory_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        System.Windows.Forms.Application.DoEvents()
        On Error GoTo ERROR_Renamed

        'save the Size and position of the form from the registry
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If

        If Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")

        ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

       
        ' The docked position is saved as a value, and subInitializeForm reads it back by
        ' comparing it with "1".
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TB.Toolbars(0).DockedPosition)

        'Save the column widths if not at default
        SaveGridSort(gridClient, Me.Name, "RECORDSORTCL", "RECORDSOURCECL", "")
        SaveGridSort(gridClientID, Me.Name, "RECORDSORTCLID", "RECORDSOURCECLID", "")

        'store the AFC setting for projects and the subform
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(Me.TB.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

        ' This writes the key that subInitializeForm reads to set chkActiveOnly, under the
        ' "\Filters" subkey.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\Filters", chkActiveOnly.Name, chkActiveOnly.CheckState)
        'Close the Search form if it is loaded
        If frmGrouping.IsLoaded Then
            frmGrouping.DefInstance.Close()
        End If

        'Get the column widths on the TS screen to store in the registry
        GetRegistrySettings.gp_RegistrySetColWidths(Me, Me.gridClient, (Me.gridClient.DisplayLayout.Bands(0).Columns.Count))
        GetRegistrySettings.gp_RegistrySetColPos(Me, Me.gridClient, (Me.gridClient.DisplayLayout.Bands(0).Columns.Count))
        'Get the row height on the TS screen to store in the registry
        GetRegistrySettings.gp_RegistrySetRowHeight(Me, Me.gridClient)

        ' For the filter grid the column count passed is one less than the band's count. The main
        ' grid passes the full count.
        GetRegistrySettings.gp_RegistrySetColWidths(Me, Me.gridClientID, Me.gridClientID.DisplayLayout.Bands(0).Columns.Count - 1)

        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFCFilter", CType(Me.TBFilter.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

        gp_SaveFilterSettings(Me.Name, chkClient, gridClientID)


        dsClient = Nothing
        OleDbDataAdapter1 = Nothing
        OleDbSelectCommand1 = Nothing
        OleDbInsertCommand1 = Nothing
        OleDbDeleteCommand1 = Nothing
        OleDbUpdateCommand1 = Nothing

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        Me.Dispose()
        Exit Sub
' Resume Next lets the cleanup and Dispose run even if they fail too, and the original error is
' reported last.
ERROR_Renamed:
        On Error Resume Next


        dsClient = Nothing
        OleDbDataAdapter1 = Nothing
        OleDbSelectCommand1 = Nothing
        OleDbInsertCommand1 = Nothing
        OleDbDeleteCommand1 = Nothing
        OleDbUpdateCommand1 = Nothing

        Me.Dispose()

        gp_ErrHandler(Err.Number, ErrorToString(), "frmRetainerHistory_Closed", False, True)

    End Sub

    Private Sub cmdClose_Click()
        Me.Close()

    End Sub

    Private Sub cmdHelp_Click()

        Try

            ' Each of the first three tabs passes its own help topic number. Any other tab index
            ' shows nothing, and errors are ignored.
            Select Case Me.ssTabRH.SelectedTab.Index

                Case 0
                    gp_ShowHelp(545, Me)
                Case 1
                    gp_ShowHelp(546, Me)
                Case 2
                    gp_ShowHelp(547, Me)

            End Select

        Catch ex As Exception

        End Try

    End Sub
    Private Sub fp_PopulateFilterCombos()

        Dim ls_Sql As String

        ' The column order here (ID, first name, company) is what gridClientID_InitializeLayout
        ' relies on, because it sets captions by position.
        ls_Sql = "SELECT Client.ClientID,Client.ClientFName,Client.ClientCompany FROM Client"

        f_dtClientFilter = gf_GetDataTable(ls_Sql, cnGlobal)

        gridClientID.DataSource = f_dtClientFilter

    End Sub

  
    Private Sub gridClientID_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridClientID.InitializeLayout
        Dim l_Band As Infragistics.Win.UltraWinGrid.UltraGridBand


        l_Band = eventArgs.Layout.Bands(0)

        l_Band.Columns(0).Header.Caption = "ID"

        l_Band.Columns(1).Header.Caption = "First Name"

        l_Band.Columns(2).Header.Caption = "Company"

        l_Band.Columns(2).Width = 140

        l_Band = Nothing

        gp_SetGridlayout(eventArgs, False)

        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)

        ' The active row in the filter grid is shown in bold.
        eventSender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

    End Sub

    ''' <summary>
    ''' Chooses one of three client/project query pairs, clears and refills dsClient, and relates
    ''' projects to clients by ClientID so gridClient shows them as child rows. It runs during load
    ''' and whenever fp_SetFilters sees a new filter.
    ''' </summary>
    Sub fp_PopulateGrid()

        Dim ls_sqlClient As String
        Dim ls_sqlProject As String


        On Error GoTo ERROR_fp_PopulateGrid

        Cursor.Current = Cursors.WaitCursor
        'if the selected employee access is not all, filter the
        'comboboxes by the employee

        If gvi_NumOfPaidUsers < 5 Then
            fb_skipEmployeeControl = True
        Else
            If CDbl(gi_RetainerHistorySec(1)) = 1 Then
                fb_skipEmployeeControl = True
            Else
                fb_skipEmployeeControl = False
            End If
        End If

        ls_sqlClient = ""
        ls_sqlProject = ""

        ' Other users under security, except SUPERVISOR (matched in any case), see only clients
        ' that have a project listed for them in EmployeeControl with ControlType 1. This branch
        ' uses fixed SQL, so fs_FilterString is not applied here.
        If Not fb_skipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper() = "SUPERVISOR" Then

                ls_sqlClient = "SELECT Client.ClientID, ClientLName, ClientFName, ClientCompany, Joint_Invoice, Email_Invoice FROM Client "
                ls_sqlClient = ls_sqlClient & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                ls_sqlClient = ls_sqlClient & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                ls_sqlClient = ls_sqlClient & "EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC2 "
                ls_sqlClient = ls_sqlClient & "ON Project.ProjectID = EC2.ControlID) EC "
                ls_sqlClient = ls_sqlClient & "ON Client.ClientID = EC.ClientID;"

                ls_sqlProject = "SELECT Project.ProjectID, Project.ProjectName, Project.EmployeeID, Project.ClientID FROM Project "
                ls_sqlProject = ls_sqlProject & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
                ls_sqlProject = ls_sqlProject & "ON Project.ProjectID = EC.ControlID;"

        ElseIf fs_FilterString <> "" Then

            ls_sqlClient = fs_FilterString
            ls_sqlProject = "SELECT Project.ProjectID, Project.ProjectName, Project.EmployeeID, Project.ClientID FROM Project "
            ' Projects are limited to the clients that fs_WhereClause keeps. An empty clause makes
            ' the subquery cover all clients.
            ls_sqlProject = ls_sqlProject & " WHERE Project.ClientID IN ( SELECT Client.ClientID FROM Client " & fs_WhereClause & ");"

        Else
            ls_sqlClient = "SELECT ClientID, ClientLName, ClientFName, ClientCompany, Joint_Invoice, Email_Invoice FROM Client;"
            ls_sqlProject = "SELECT ProjectID, ProjectName, EmployeeID,ClientID FROM Project"
        End If

        ' Both tables are cleared before refilling, so Fill does not add rows on top of the
        ' earlier load.
        If Not dsClient.Tables("ClientProjects") Is Nothing Then
            dsClient.Tables("ClientProjects").Clear()
        End If

        If Not dsClient.Tables("Clients") Is Nothing Then
            dsClient.Tables("Clients").Clear()
        End If

        OleDbDataAdapter1.SelectCommand.CommandText = ls_sqlClient
        OleDbDataAdapter1.Fill(dsClient, "Clients")


        ' FillSchema loads the Client table's source schema into a separate ClientSchema table.
        ' From here on the adapter's MissingSchemaAction is Add.
        OleDbDataAdapter1.FillSchema(dsClient, SchemaType.Source, "ClientSchema")
        OleDbDataAdapter1.MissingSchemaAction = MissingSchemaAction.Add


        'Populate the subform of projects
        If dsClient.Tables("Clients").Rows.Count > 0 Then


            OleDbDataAdapter1.SelectCommand.CommandText = ls_sqlProject
            ' Projects are loaded only when at least one client was returned. With no clients the
            ' grid is left unbound.
            OleDbDataAdapter1.Fill(dsClient, "ClientProjects")

            On Error Resume Next
            gridClient.DataSource = Nothing

            ' Existing relations are removed before "ClientProjects" is added again, because each
            ' reload adds it anew. Errors here are ignored while the grid is unbound.
            With dsClient.Relations
                If .Count > 0 Then .Clear()
                .Add("ClientProjects", dsClient.Tables("Clients").Columns("ClientID"), dsClient.Tables("ClientProjects").Columns("ClientID"))
            End With

            ' Normal error handling is back on, so a failure while binding goes to the handler
            ' below.
            On Error GoTo ERROR_fp_PopulateGrid

            ' BeginUpdate and EndUpdate wrap the rebind so the grid redraws once, after the
            ' Clients table and its relation are in place.
            gridClient.BeginUpdate()
            gridClient.DataSource = dsClient.Tables("Clients")
            gridClient.EndUpdate()
        Else
            gridClient.BeginUpdate()
            gridClient.DataSource = Nothing
            gridClient.EndUpdate()

        End If

        gridClient.Refresh()
        Cursor.Current = Cursors.Default

        Exit Sub

' Errors here reset the cursor and are reported through gp_ErrHandler.
ERROR_fp_PopulateGrid:
        Cursor.Current = Cursors.Default
        gp_ErrHandler(Err.Number, ErrorToString(), "frmRetainerHistory_fp_PopulateGrid", False, True)

    End Sub

    Private Sub chkAutoFitColumns_CheckedChanged()

        ' When the kAutoFit toolbar button is checked, all columns are resized to fit the grid.
        ' Otherwise columns keep their own widths.
        If CType(Me.TB.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            gridClient.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        Else
            gridClient.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If

    End Sub

    Private Sub cmdPrint_Click()
        Cursor.Current = Cursors.WaitCursor
        Try

            Dim l_frmSelectReport As New frmSelectReport
            Dim ls_rptSelected As String

            ' The report picker returns its choice through gs_SelectedRptPath. An empty value is
            ' treated as cancel and nothing is printed.
            l_frmSelectReport.fs_CallingForm = "FRMRH"
            l_frmSelectReport.ShowDialog()
            l_frmSelectReport = Nothing

            If gs_SelectedRptPath <> "" Then
                ls_rptSelected = gs_SelectedRptPath
            Else
                ' Leaving here still runs the Finally block, so the cursor is reset.
                Exit Sub
            End If

            ' Each formula array has a single empty slot because no formula fields are passed.
            Dim lsa_FormulaFieldNames(0) As String
            Dim lsa_FormulaFieldContents(0) As String
            Dim ls_recordFilter As String

            ' A project ID, when one is present, takes priority over the bound client ID. For
            ' example, client O'B gives ({TransactionTable.ClientID} = 'O''B').
            If txtProjID.Text.Trim() <> "" Then
                ls_recordFilter = "({TransactionTable.ProjectID} = '" & Replace(txtProjID.Text.Trim(), "'", "''") & "')"

            Else
                ls_recordFilter = "({TransactionTable.ClientID} = '" & Replace(txtCliID.Text.Trim(), "'", "''") & "')"
            End If


            'Supress the sort of the dates becuase of the postgres dates being considered strings
            gp_PrintReport("PV", ls_rptSelected, ls_recordFilter, 0, lsa_FormulaFieldNames, lsa_FormulaFieldContents, "", False, "", False)


        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)

        Finally
            Cursor.Current = Cursors.Default

        End Try


    End Sub

    Private Sub chkActiveOnly_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkActiveOnly.MouseUp
        ' A mouse click on Active Only sets fi_ComboChange. Its CheckState is saved to the
        ' registry when the form closes.
        fi_ComboChange = True

    End Sub


      
End Class
