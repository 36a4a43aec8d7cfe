' Loads and secures the estimate form. It keeps one shared form instance, applies the user's
' estimate rights to toolbar tools, grids and editors, and fills fee schedules and estimates into
' dsBudget. It then binds the header controls to the "Budg" table and loads the activity and
' expense rows of the chosen estimate, with their totals. fp_FormLoad sets the order: security
' first, which may close the form, then combo data, then details, and last it resumes binding on
' cMgr. The flags set by fp_SetEstimateSecurity (gbAllowUpdate, gbAllowUpdPostedBudg, gbRUDNurBudg
' and the others) are read later by fp_PopulateCombosDropDowns and fp_GetEstimateDetails, so
' security has to run before both. fb_isFormLoaded tells fp_GetEstimateDetails whether it is
' running inside the initial load or afterwards.
Partial Public Class frmEstimate
    Inherits System.Windows.Forms.Form

    Public Shared Property DefInstance() As frmEstimate
        Get
            ' A new form is built when none exists or the old one was disposed.
            ' m_InitializingDefInstance stays True only while the constructor runs.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEstimate()
                m_InitializingDefInstance = False
            End If
            ' fbAllowRead is read at the moment of the call. When it is False, the instance is
            ' disposed and the property returns Nothing, so every caller must check for Nothing
            ' before using it.
            If Not fbAllowRead Then
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmEstimate)
            ' The setter replaces the stored instance without disposing the one it held before.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' The steps run in a fixed order. Security comes first and can end the load. Combo data fills
    ''' "Budg" and sets cmbBudgetID before fp_GetEstimateDetails reads that combo. Binding is
    ''' resumed only after the details are in place. fb_isFormLoaded stays False throughout, so
    ''' fp_GetEstimateDetails skips the first-row activation and does refill "BudgSch".
    ''' </summary>
    Private Sub fp_FormLoad()
        Try

            Me.fb_isFormLoaded = False
            gs_Formload = "ESTIMATE"
            gp_cnGlobal(True)
            gp_SetTabs(Me.tabBudget)

            ' This inner Try catches only CustomException, which fp_SetEstimateSecurity throws
            ' when the read right is 0. The form then closes and the load stops. Any other
            ' exception falls through to the outer handler.
            Try

                fp_SetEstimateSecurity()
                ' The custom label renames the caption and replaces the word "Estimate" in Label1.
                ' For example, with the label "Quote", the text "Estimate ID" becomes "Quote ID".
                Me.Text = gs_Estimate_Cuslabels(0)
                Label1.Text = Replace(Label1.Text, "Estimate", gs_Estimate_Cuslabels(0))
                fp_AssignToolTips()
            Catch ex As CustomException
                Me.Close()
                Exit Sub
            End Try

            'Restore the window position and size from the registry
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                ' A saved State of "2" means maximized. Any other state restores the saved bounds.
                ' With no saved values, the bounds are (0, 0, 668, 468). A non-numeric stored
                ' value makes CInt throw, and the outer handler catches it.
                Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "668")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "468")))
                System.Windows.Forms.Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            'These are connections to Pull-down menu lists in the columns
            Me.cmdSelectActivity.Connection = cnGlobal
            Me.cmdInserttActivity.Connection = cnGlobal
            Me.cmdUpdateActivity.Connection = cnGlobal
            Me.cmdDeleteActivity.Connection = cnGlobal
            Me.OleDbDeleteCommand1.Connection = cnGlobal
            Me.OleDbSelectCommand1.Connection = cnGlobal
            Me.OleDbUpdateCommand1.Connection = cnGlobal
            Me.OleDbInsertCommand1.Connection = cnGlobal
            ' This call must come before fp_GetEstimateDetails, because that method takes its
            ' BudgetID parameter from cmbBudgetID.
            fp_PopulateCombosDropDowns()
            fp_GetEstimateDetails()

            fp_SetMaxLength()

            'Rebind the Master Control to the New Data that was Downloaded
            cMgr.ResumeBinding()
            System.Windows.Forms.Application.DoEvents()

            gp_MakeEnterActLikeTab(gridBudgetActivity)
            gp_MakeEnterActLikeTab(gridBudgetExpense)
            System.Windows.Forms.Application.DoEvents()

            ' Each grid's stored sort is applied from the registry, with EmployeeID as the
            ' fallback column.
            mdlGProc.gp_SortFromRegistry(Me.gridBudgetActivity, Me.Name, "RECORDSOURCEBUDA", "RECORDSORTBUDA", "EmployeeID")
            mdlGProc.gp_SortFromRegistry(Me.gridBudgetExpense, Me.Name, "RECORDSOURCEOFBUDE", "RECORDSORTOFBUDE", "EmployeeID")

            'Set flag for GotFocus
            fb_isFormLoaded = True

            ' fp_GetEstimateDetails switched ClickCellButton events on, so they are switched off
            ' again here. After load they stay off until fp_GetEstimateDetails runs again.
            Me.gridBudgetActivity.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ClickCellButton, False)
            Me.gridBudgetExpense.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ClickCellButton, False)

            ' A stored DockedPosition of "1" docks the first toolbar on the left. Any other value
            ' keeps the designer position.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
            End If
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' Errors are reported and the cursor is restored, but the form stays open in whatever
            ' partly loaded state it reached.
            gp_ExceptionHandler(ex, False, True)
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' The gi_EstimateSec slots, as the code reads them, are: 0 read, 1 update, 2 delete estimate,
    ''' 3 new, 4 delete activity/expense, 5 see others' estimates, 6 print, 7 change approved
    ''' estimates, 8 skip employee control. Slot 1 is tested against 0, so any nonzero value grants
    ''' update. The other slots need exactly 1. For example, a value of 2 allows update in slot 1
    ''' but denies delete in slot 2.
    ''' </summary>
    Private Sub fp_SetEstimateSecurity()

        ' With security off, no flag or tool is changed. fbAllowRead, gbAllowUpdate and the tools
        ' keep whatever values they already had.
        If gb_SecurityOn = False Then Exit Sub

        'Check for Supervisor Profile
        If gs_UserID.Trim.ToUpper = "SUPERVISOR" Then
            fbAllowRead = True
            Exit Sub
        End If

        'Initialize the flag to TRUE (Allow Read)
        fbAllowRead = True

        ' A NULL read right counts as access granted. Only an explicit 0 denies it.
        If IsDBNull(gi_EstimateSec(0)) = False Then
            ' If security exists (Non NULL) and  user does not have access
            ' note for existing users all secrity will be null
            If gi_EstimateSec(0) = 0 Then
                ' The user is told, the main status bar is cleared and fbAllowRead is set to
                ' False. The throw is then caught in fp_FormLoad, which closes the form.
                MessageBox.Show("You don't have full Rights to Access this Module", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmMain.DefInstance.sbFrmMain.Items(0).Text = ""
                fbAllowRead = False ' rights to this personal profile group.
                Throw New CustomException
            End If
        End If

        fbAllowRead = True

        ' Update Posted Bill - checkbox : Enable
        ' Posted and Approved - Both Are Synonyms

        If gi_EstimateSec(7) = 1 Then
            gbAllowUpdPostedBudg = True
            chkApprove.Enabled = True
        Else
            gbAllowUpdPostedBudg = False
            chkApprove.Enabled = False
        End If

        ' gbRUDNurBudg-This global variable store information whether
        ' We need to check if the user may retrieve budgets of Other People
        ' if the user is not allowed to retrieve budgets of other people we just don't Populate
        'the Combo Box with the Budget id of other People
        If gi_EstimateSec(5) = 1 Then
            gbRUDNurBudg = False ' 'Means retrieved all budget with in selection criteria
        Else
            gbRUDNurBudg = True
        End If

        'Check for Update Security
        If gi_EstimateSec(1) = 0 Then
            ' Without the update right, both grids and every header editor become read-only and
            ' Save is disabled. gbAllowUpdate later keeps fp_GetEstimateDetails from turning them
            ' back on.
            gridBudgetActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            gridBudgetExpense.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            txtDesc.Enabled = False
            cmbBudgStatus.Enabled = False
            cmbEmpID.Enabled = False
            cmbFS.Enabled = False
            cmbEFS.Enabled = False
            mskMisc.Enabled = False
            TB.Tools("kSave").SharedProps.Enabled = False
            gbAllowUpdate = False
        Else
            gbAllowUpdate = True
        End If

        'Check for Delete Security
        If gi_EstimateSec(2) = 1 Then
            gbAllowDeleteBudg = True
            TB.Tools("kDeleteBudget").SharedProps.Enabled = True
        Else
            gbAllowDeleteBudg = False
            TB.Tools("kDeleteBudget").SharedProps.Enabled = False
        End If

        'Check for New Security
        If gi_EstimateSec(3) = 1 Then
            gbAllowAddNew = True
            TB.Tools("kNew").SharedProps.Enabled = True
        Else
            gbAllowAddNew = False
            TB.Tools("kNew").SharedProps.Enabled = False
        End If


        'Check for Deleting Activity/Expense Security
        If gi_EstimateSec(4) = 1 Then
            TB.Tools("kDelete").SharedProps.Enabled = True
            gbAllowDelete = True
        Else
            ' Without this right, row deletion is also blocked in the grids themselves, not only
            ' on the toolbar.
            gridBudgetActivity.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            gridBudgetExpense.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            TB.Tools("kDelete").SharedProps.Enabled = False
            gbAllowDelete = False
        End If

        'Check for Printing Security
        If gi_EstimateSec(6) = 1 Then
            TB.Tools("kPrint").SharedProps.Enabled = True
        Else
            TB.Tools("kPrint").SharedProps.Enabled = False
        End If

        'This is Used to bypass Employee ID Control as they are lesser than User
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        ElseIf gi_EstimateSec(8) = 1 Then
            fb_SkipEmployeeControl = True
        Else
            fb_SkipEmployeeControl = False
        End If

        'Prevent user from creating Invoice if security is not greater than 0
        If gb_SecurityOn And (gi_MainSec(1) = 0 Or gi_BillReviewSec(0) = 0 Or gi_BillReviewSec(3) = 0) Then
            TB.Tools("kCreateInvoice").SharedProps.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the four fee schedule tables and their views through DA, which is built from
    ''' gs_ConnectString. It then loads the "Budg" estimates through dAdapterGen on cnGlobal, binds
    ''' the header controls to "Budg" and suspends cMgr. fp_FormLoad resumes it later.
    ''' </summary>
    Private Sub fp_PopulateCombosDropDowns()
        Dim DA As OleDb.OleDbDataAdapter

        Try


            Dim lb_Output As Boolean

            ''Populate CMB Employee

            lb_Output = fp_PopulateComboEmployee()

            ''Populate CMB Activity

            lb_Output = fp_PopulateComboActivity()

            ''Populate CMB Expense

            lb_Output = fp_PopulateComboExpense()

            System.Windows.Forms.Application.DoEvents()

            '' This is a collection for all data linked to this form.
            Dim stEst As String = "SELECT FSID, FSName, Status, LastUpdated, QBLinkID FROM FeeSchedule WHERE (status IS NULL OR status = 'Active') ORDER BY FSID;"
            ' DA is given a connection string, not cnGlobal, so it makes its own connection. It is
            ' reused below by changing only the CommandText before each Fill.
            DA = New OleDb.OleDbDataAdapter(stEst, gs_ConnectString)
            DA.Fill(Me.dsBudget, "FS")
            Me.dvFS = New DataView(Me.dsBudget.Tables("FS"))

            System.Windows.Forms.Application.DoEvents()

            stEst = "SELECT FSCounter, FSID, ActivityID, FSBillRate, FSOTMulti, EmployeeID, FSDirectMulti, EGID, AGID, FSBRMarkup, FSCostRate, FSMinHours, FSMemo, LastUpdated, QBLinkID FROM FeeScheduleDetail ORDER BY FSID;"
            DA.SelectCommand.CommandText = stEst
            DA.Fill(Me.dsBudget, "FSD")
            Me.dvFSD = New DataView(Me.dsBudget.Tables("FSD"))

            Me.dsBudget.Tables("FSD").Dispose()

            System.Windows.Forms.Application.DoEvents()

            stEst = "SELECT FSExpID, FSName, Status, LastUpdated, QBLinkID FROM FeeScheduleExp WHERE (status IS NULL OR status = 'Active') ORDER BY FSExpID;"
            DA.SelectCommand.CommandText = stEst
            DA.Fill(Me.dsBudget, "EFS")
            Me.dvEFS = New DataView(Me.dsBudget.Tables("EFS"))

            System.Windows.Forms.Application.DoEvents()

            stEst = "SELECT FSCounter, FSExpID, ExpID, ExpCost, FSExpMarkup, EmployeeID, EGID, XGID, Tax1_Rate, Tax2_Rate, Tax3_Rate, Reimbursable, LastUpdated, QBLinkID FROM FeeScheduleDetailExp ORDER BY FSExpID;"
            DA.SelectCommand.CommandText = stEst
            DA.Fill(Me.dsBudget, "EFSD")
            Me.dvEFSD = New DataView(Me.dsBudget.Tables("EFSD"))

            Me.dsBudget.Tables("EFSD").Dispose()

            DA.Dispose()

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''NOTE THAT TAXES ARE CHARGED ONLY ON COSTS NOT ON TOTAL
            ''Tax1_Rate ,Tax2_Rate ,Tax3_Rate
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''Main data for this form
            If gbRUDNurBudg Then
                stEst = "SELECT BudgetID, BudgetGroupDesc, FSID, FSExpID, BudgetMiscAmt, EmployeeID, Status, LastUpdated, QBLinkID, isLocked,IsEstimate FROM Budget WHERE EmployeeID=? AND IsEstimate=-1 ORDER BY BudgetID;"
            Else
                stEst = "SELECT BudgetID, BudgetGroupDesc, FSID, FSExpID, BudgetMiscAmt, EmployeeID, Status,  LastUpdated, QBLinkID, isLocked,IsEstimate FROM Budget WHERE IsEstimate=-1 ORDER BY BudgetID;"
            End If

            dAdapterGen = New OleDb.OleDbDataAdapter(New OleDb.OleDbCommand(stEst, cnGlobal))
            If gbRUDNurBudg Then
                dAdapterGen.SelectCommand.Parameters.AddWithValue("@EmployeeID", gs_UserID)
            End If
            ' The command builder derives the update statements that dAdapterGen.Update uses
            ' below, so the SELECT must keep the BudgetID key column.
            cmdBldr = New OleDb.OleDbCommandBuilder(dAdapterGen)
            dAdapterGen.Fill(Me.dsBudget, "Budg")


            ' This code checks the islocked field for null,
            ' assigns data to the field and marks that record as updated.
            Dim x As Integer
            Dim drRow As DataRow
            ' Every NULL isLocked is set to 0 and written back straight away, so every row has a
            ' value before chkApprove's Checked property is bound to it. For example, rows holding
            ' NULL, 1 and NULL lead to two rows being updated.
            For x = 0 To Me.dsBudget.Tables("Budg").Rows.Count - 1
                drRow = dsBudget.Tables("Budg").Rows(x)
                If IsDBNull(drRow("isLocked")) Then
                    drRow.BeginEdit()
                    drRow("isLocked") = 0
                    drRow.EndEdit()
                End If
            Next x
            dAdapterGen.Update(Me.dsBudget, "Budg")
            ' The source schema is loaded into a separate "BudgSch" table, which leaves "Budg"
            ' itself unchanged.
            dAdapterGen.FillSchema(Me.dsBudget, SchemaType.Source, "BudgSch")


            '' Set the key and display member for the activity and expense dropdown 
            'This Drop Down is used in the Activity ID Columns in the Grids
            Me.dropdownActivity.ValueMember = "ActivityID"
            Me.dropdownActivity.DisplayMember = "ActivityID"

            cmbFS.DataSource = Me.dsBudget.Tables("FS")
            cmbEFS.DataSource = Me.dsBudget.Tables("EFS")
            cmbBudgetID.DataSource = Me.dsBudget.Tables("Budg")

            'This drop down is used in the expense ID Column
            Me.dropdownExpense.ValueMember = "ExpID"
            Me.dropdownExpense.DisplayMember = "ExpID"

            ' All header bindings go through the form's BindingContext on "Budg", so they follow
            ' cMgr's position once binding is resumed.
            Me.txtDesc.DataBindings.Add("Text", Me.dsBudget.Tables("Budg"), "BudgetGroupDesc")

            Me.cmbFS.DataBindings.Add("Text", Me.dsBudget.Tables("Budg"), "FSID")
            Me.cmbEFS.DataBindings.Add("Text", Me.dsBudget.Tables("Budg"), "FSExpID")

            Me.cmbEmpID.DataBindings.Add("Text", Me.dsBudget.Tables("Budg"), "EmployeeID")


            chkApprove.DataBindings.Add("Checked", dsBudget.Tables("Budg"), "isLocked")

            Me.cmbBudgStatus.DataBindings.Add("Text", Me.dsBudget.Tables("Budg"), "Status")

            fp_CurrencyBinding()

            'Create a new CurrencyManager class
            cMgr = Me.BindingContext(Me.dsBudget.Tables("Budg"))
            ' Binding stays suspended until fp_FormLoad has loaded the details.
            cMgr.SuspendBinding()

            '''''Initialize combo
            If Me.dsBudget.Tables("Budg").Rows.Count > 0 Then
                ' The first estimate's BudgetID is put into the combo text. fp_GetEstimateDetails
                ' uses that text as its query parameter.
                cmbBudgetID.Text = cmbBudgetID.Rows(0).Cells("BudgetID").Value
            End If

            ''''Disable buttons
            If Me.dsBudget.Tables("Budg").Rows.Count < 1 Then
                TB.Tools("kDelete").SharedProps.Enabled = False
                TB.Tools("kDeleteBudget").SharedProps.Enabled = False
                TB.Tools("kSave").SharedProps.Enabled = False
            End If

        Catch ex As Exception
            ' Errors are reported, and fp_FormLoad goes on with whatever tables were filled.
            gp_ExceptionHandler(ex, False, True)
        Finally
            If Not DA Is Nothing Then
                DA.Dispose()
            End If

        End Try

    End Sub

    Private Sub cmdClose_Click()

        ' Any error raised while closing is passed to gp_ErrHandler, and the cursor is reset.
        On Error GoTo err_handler

        Me.Close()

        Exit Sub
err_handler:
        gp_ErrHandler(Err.Number, Err.Description, "frmEstimate_cmdClose_Click")
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Reloads both grids for the BudgetID in cmbBudgetID, recomputes the totals and reapplies the
    ''' approval lock. On the error path it still ends the grid updates and attaches the dropdowns.
    ''' </summary>
    Friend Sub fp_GetEstimateDetails()

        On Error GoTo err_handler

        ' With no estimates, the parameter becomes an empty string, so both queries return no
        ' rows.
        If Me.cmbBudgetID.Rows.Count < 1 Then Me.cmbBudgetID.Text = ""

        fs_LastID = Trim(cmbBudgetID.Value)

        ' Each BeginUpdate is matched by an EndUpdate on both the normal exit and the err_handler
        ' exit.
        Me.gridBudgetExpense.BeginUpdate()
        Me.gridBudgetActivity.BeginUpdate()

        ' Both grids are detached before their tables are cleared below.
        gridBudgetActivity.DataSource = Nothing
        gridBudgetExpense.DataSource = Nothing

        'Before we can empty the grid, we must CancelUpdate, if current row
        'an insert row, else you get an error
        If gridBudgetActivity.ActiveRow Is Nothing = False Then
            gridBudgetActivity.ActiveRow.CancelUpdate()
        End If

        If gridBudgetExpense.ActiveRow Is Nothing = False Then
            gridBudgetExpense.ActiveRow.CancelUpdate()
        End If


        ' These events stay on until fp_FormLoad switches them off again at the end of the initial
        ' load.
        Me.gridBudgetActivity.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ClickCellButton, True)
        Me.gridBudgetExpense.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.ClickCellButton, True)

        gs_Activity = "SELECT  BudgetActivity.EmployeeID, BudgetActivity.EGID, BudgetActivity.ActivityID, BudgetActivity.AGID, BudgetActivity.BADescription, BudgetActivity.BAHours, BudgetActivity.BARate, BudgetActivity.BAID,  BudgetActivity.BudgetID ,BudgetActivity.LastUpdated, BudgetActivity.QBLinkID, BudgetActivity.PercentComplete" & _
                      " FROM BudgetActivity" & _
                         " WHERE BudgetActivity.BudgetID = ?"

        dAdapterActivity.SelectCommand.CommandText = gs_Activity
        ' The parameters are cleared on every call so the command holds exactly one BudgetID
        ' parameter.
        dAdapterActivity.SelectCommand.Parameters.Clear()
        dAdapterActivity.SelectCommand.Parameters.AddWithValue("@BudgetID", Me.cmbBudgetID.Text)

        'Build DataSet (Budget Activity)
        If Not Me.dsBudget.Tables("BjtActivity") Is Nothing Then Me.dsBudget.Tables("BjtActivity").Clear()
        dAdapterActivity.Fill(Me.dsBudget, "BjtActivity")
        gridBudgetActivity.DataSource = Me.dsBudget.Tables("BjtActivity")

        System.Windows.Forms.Application.DoEvents()

        gs_Expense = "SELECT BudgetExpense.EmployeeID, BudgetExpense.EGID, BudgetExpense.ExpID, BudgetExpense.XGID, BudgetExpense.BEDescription, BudgetExpense.BEUnits, BudgetExpense.BEAmt, BudgetExpense.BEMarkup, BudgetExpense.BETax1_Rate, BudgetExpense.BETax2_Rate, BudgetExpense.BETax3_Rate, BudgetExpense.BudgetID, BudgetExpense.BEID, BudgetExpense.LastUpdated, BudgetExpense.QBLinkID, BudgetExpense.PercentComplete" & _
                       " FROM BudgetExpense" & _
                       " WHERE BudgetExpense.BudgetID=?"

        OleDbDataAdapter1.SelectCommand.CommandText = gs_Expense
        OleDbDataAdapter1.SelectCommand.Parameters.Clear()
        OleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("@BudgetID", Me.cmbBudgetID.Text)
        'Build DataSet (Budget Expense)
        If Not Me.dsBudget.Tables("BjtExpense") Is Nothing Then Me.dsBudget.Tables("BjtExpense").Clear()
        OleDbDataAdapter1.Fill(Me.dsBudget, "BjtExpense")
        gridBudgetExpense.DataSource = Me.dsBudget.Tables("BjtExpense")

        ' Events are switched off while each grid's first row is scrolled into view and activated,
        ' so the activation fires none of the grid handlers.
        If fb_isFormLoaded = True Then
            ' Stop events from happening after the initial load.
            With gridBudgetActivity
                .EventManager.AllEventsEnabled = False

                If .Rows.Count > 0 Then
                    .ActiveRowScrollRegion.ScrollRowIntoView(.Rows(0))
                    .Rows(0).Activated = True
                End If

                'allow events to turn back ON
                .EventManager.AllEventsEnabled = True
            End With

            With gridBudgetExpense
                .EventManager.AllEventsEnabled = False

                If .Rows.Count > 0 Then
                    .ActiveRowScrollRegion.ScrollRowIntoView(.Rows(0))
                    .Rows(0).Activated = True
                End If

                'allow events to turn back ON
                .EventManager.AllEventsEnabled = True
            End With

        End If

        Me.gridBudgetExpense.EndUpdate()
        Me.gridBudgetActivity.EndUpdate()

        System.Windows.Forms.Application.DoEvents()

        'Total
        Call fp_BudgetActivityTotal()
        'Total
        Call fp_BudgetExpenseTotal()

        Call fp_BudgetTotal()

        ' Approval lock: without the index-7 right, a checked chkApprove makes the estimate
        ' read-only. An unchecked one re-enables editing and Save as far as gbAllowUpdate allows.
        If gbAllowUpdPostedBudg = False Then
            If Me.chkApprove.CheckState = System.Windows.Forms.CheckState.Checked Then
                Me.gridBudgetActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                Me.gridBudgetExpense.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                Me.TB.Tools("kSave").SharedProps.Enabled = False
                Me.chkApprove.Enabled = False
                Me.TB.Tools("kDelete").SharedProps.Enabled = False
                Me.TB.Tools("kDeleteBudget").SharedProps.Enabled = False
                Me.mskMisc.Enabled = False
            Else
                ' The grids are set back to updatable only when gbAllowUpdate is True. Otherwise
                ' they keep the False set by fp_SetEstimateSecurity.
                If gbAllowUpdate Then
                    Me.gridBudgetActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                    Me.gridBudgetExpense.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                End If
                Me.TB.Tools("kSave").SharedProps.Enabled = gbAllowUpdate
                Me.chkApprove.Enabled = True

                ' The activity delete tool comes back only with the index-4 right, and the
                ' estimate delete tool only with the index-2 right. Otherwise they keep their
                ' current state.
                If gi_EstimateSec(4) = 1 Then
                    ''''''NOT DEPENDENT ON LOCK STATUS
                    Me.TB.Tools("kDelete").SharedProps.Enabled = True
                End If
                If gi_EstimateSec(2) = 1 Then
                    Me.TB.Tools("kDeleteBudget").SharedProps.Enabled = True
                End If


                Me.mskMisc.Enabled = gbAllowUpdate
            End If
        End If
        ' This runs only during the initial load.
        If fb_isFormLoaded = False Then
            If Not (dAdapterGen Is Nothing) Then
                dAdapterGen.FillSchema(Me.dsBudget, SchemaType.Source, "BudgSch")
            End If
        End If

        ' The dropdowns are attached only for users allowed to update.
        If gbAllowUpdate Then
            fp_AttachDropDowns()
        End If


        Exit Sub

' The error path ends the grid updates and attaches the dropdowns, as the normal path does.
err_handler:
        Me.gridBudgetExpense.EndUpdate()
        Me.gridBudgetActivity.EndUpdate()

        'attach dropdown to grid
        If gbAllowUpdate Then
            fp_AttachDropDowns()
        End If

        'Trap Error :If  If no record exists then it fires error so ignore the error message
        If Err.Number = 91 And cmbBudgetID.Text.Trim = "" Then Exit Sub

        gp_ErrHandler(Err.Number, Err.Description, "frmEstimateet_fp_GetEstimateDetails()")
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Sums rate times hours for the combo's BudgetID and shows the result as currency. With no
    ''' matching rows, ExecuteScalar returns Nothing, which CDbl turns into 0. For example, rows of
    ''' 10 h at 50 and 4 h at 75 give 800, shown as currency with DecimalPlaces decimals.
    ''' </summary>
    Public Sub fp_BudgetActivityTotal()

        Dim stSql As String
        Dim TotalAmt As Double
        Dim cmdTot As OleDb.OleDbCommand


        Try

            gp_cnGlobal(True)

            stSql = "SELECT Sum(BudgetActivity.BARate*BudgetActivity.BAHours) AS ActivityTotal"
            stSql = stSql & " FROM BudgetActivity"
            stSql = stSql & " GROUP BY BudgetActivity.BudgetID"
            stSql = stSql & " HAVING (((BudgetActivity.BudgetID)=?));"


            cmdTot = New OleDb.OleDbCommand(stSql, cnGlobal)
            cmdTot.Parameters.AddWithValue("@BudgetID", Convert.ToString(Me.cmbBudgetID.Value))
            TotalAmt = CDbl(cmdTot.ExecuteScalar())

            ' Totals of zero or below are shown as zero. For example, a sum of -100 is displayed
            ' as 0 in currency format.
            If TotalAmt > 0 Then
                Me.lblActivityTot.Text = FormatCurrency(TotalAmt, DecimalPlaces)
            Else
                Me.lblActivityTot.Text = FormatCurrency("0", DecimalPlaces)
            End If


        Catch ex As Exception
            ' Errors are reported, and the label keeps its previous text.
            gp_ExceptionHandler(ex, False, True)

        End Try

        cmdTot = Nothing

    End Sub

End Class
