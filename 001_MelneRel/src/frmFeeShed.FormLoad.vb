' Prepares the fee schedule form for use. InitializeForm attaches the eight fee schedule and
' detail commands to the global connection. It then loads the schedule list and an empty,
' correctly shaped detail table, and restores layout, sorting, filters and visible columns from
' saved settings. The Load handler then enables or disables controls and TB tools from the
' gi_FeeScheduleSec flags. When no schedule rows exist, it offers a wizard or the new-record path,
' and once rows appear it re-enables the controls and selects the first schedule.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

    Private Sub frmFeeShed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Handles pending window messages before anything else, so the form can finish drawing
        ' before a message box may block it.
        Application.DoEvents()
        gs_Formload = "SFS"
        ' An empty FeeSchedule table means nothing can be edited yet, so every editing control and
        ' both delete tools start disabled until a schedule exists.
        If f_dsFeeSchedule.Tables("FeeSchedule").Rows.Count = 0 Then
            tabFS.Enabled = False
            TB.Tools.Item("kDelete").SharedProps.Enabled = False
            TB.Tools.Item("kDeleteSFS").SharedProps.Enabled = False
            gridFS.Enabled = False
            cmbFS.Enabled = False

            txtDesc.Enabled = False
            cmbStatus.Enabled = False

            Dim msg As String = "There are no existing Service Fee Schedule record in your BillQuick Datafile. " & vbCrLf
            msg += "Service Fee Schedule wizard will walk you through the simple steps to " & vbLf
            msg += "create a new Service Fee Schedule." & vbLf & vbLf
            msg += "Would you like to run the wizard?"
            ' Index 3 of gi_FeeScheduleSec controls adding records. It decides whether the wizard
            ' is offered here and whether kNew is enabled in the populated branch.
            If gi_FeeScheduleSec(3) = 1 Then
                If MessageBox.Show(msg, "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Try
                        Dim objSFSWiz As BQSFSWiz90.SFSWiz = New BQSFSWiz90.SFSWiz
                        objSFSWiz.ConnectString = gs_ConnectString
                        objSFSWiz.ShowAsModal = True
                        objSFSWiz.LaunchMe()
                        objSFSWiz = Nothing
                        ' Refills the table after the modal wizard closes, so any schedules it
                        ' created show up before the row count is checked again.
                        f_daFeeSchedule.Fill(f_dsFeeSchedule, "FeeSchedule")
                        If f_dsFeeSchedule.Tables("FeeSchedule").Rows.Count > 0 Then
                            tabFS.Enabled = True
                            ' Once rows exist, each control follows its own flag: index 4 for
                            ' kDelete, index 2 for kDeleteSFS and index 1 for txtDesc.
                            If gi_FeeScheduleSec(4) = 1 Then
                                TB.Tools.Item("kDelete").SharedProps.Enabled = True
                            Else
                                TB.Tools.Item("kDelete").SharedProps.Enabled = False
                            End If
                            If gi_FeeScheduleSec(2) = 1 Then
                                TB.Tools.Item("kDeleteSFS").SharedProps.Enabled = True
                            Else
                                TB.Tools.Item("kDeleteSFS").SharedProps.Enabled = False
                            End If
                            If gi_FeeScheduleSec(1) = 1 Then
                                txtDesc.Enabled = True
                            Else
                                txtDesc.Enabled = False
                            End If
                            gridFS.Enabled = True
                            cmbFS.Enabled = True
                            cmbStatus.Enabled = True
                            cmbFS.SelectedRow = cmbFS.Rows(0)
                            ' Appending an empty string turns a null cell text into an empty
                            ' string before it is assigned.
                            cmbFS.Text = cmbFS.Rows(0).Cells(0).Text & ""
                            ' Calls the close-up handler directly, so the form reacts to the first
                            ' schedule as if the user had picked it.
                            cmbFS_AfterCloseUp(cmbFS, New System.EventArgs())
                        End If
                    Catch ex As Exception
                        gp_ExceptionHandler(ex, False, True)
                    End Try
                Else
                    ' When the wizard is declined, focus moves to frmPanSEB's txtNewID and the
                    ' new-schedule handler runs instead.
                    frmPanSEB.DefInstance.txtNewID.Focus()
                    cmdNewFS_Click()
                    ' Every statement after Then on this single line belongs to the If. All four
                    ' controls are enabled only when a row now exists. The delete tools and
                    ' txtDesc keep their disabled state from above.
                    If f_dsFeeSchedule.Tables("FeeSchedule").Rows.Count > 0 Then tabFS.Enabled = True : gridFS.Enabled = True : cmbFS.Enabled = True : cmbStatus.Enabled = True
                End If
            Else
                ' Without add permission, the user is only told why. All controls stay disabled.
                MessageBox.Show("You do not have permission to add new Service Fee Schedule record.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            If gi_FeeScheduleSec(4) = 1 Then
                TB.Tools.Item("kDelete").SharedProps.Enabled = True
            Else
                TB.Tools.Item("kDelete").SharedProps.Enabled = False
            End If
            If gi_FeeScheduleSec(3) = 1 Then
                TB.Tools.Item("kNew").SharedProps.Enabled = True
            Else
                TB.Tools.Item("kNew").SharedProps.Enabled = False
            End If
            If gi_FeeScheduleSec(1) = 1 Then
                txtDesc.Enabled = True
            Else
                txtDesc.Enabled = False
            End If
            tabFS.Enabled = True
            ' In this branch, kDeleteSFS follows the form field fbAllowDelete rather than a
            ' gi_FeeScheduleSec index.
            TB.Tools.Item("kDeleteSFS").SharedProps.Enabled = fbAllowDelete
            gridFS.Enabled = True
            cmbFS.Enabled = True
            cmbStatus.Enabled = True
        End If

        ' The saved settings are strings such as "0" or "1", which are converted to Boolean. With
        ' nothing saved, only the main auto-fit button starts checked.
        CType(TB.Tools("kBestFit"), StateButtonTool).Checked = gf_GetRegSetting("BQ90", Me.Name, "BF", "0")
        CType(TB.Tools("kAutoFit"), StateButtonTool).Checked = gf_GetRegSetting("BQ90", Me.Name, "AFC", "1")
        CType(tbrFilter.Tools("kAutoFit"), StateButtonTool).Checked = gf_GetRegSetting("BQ90", Me.Name, "AFCFilter", "0")
        If gridFS.Rows.Count > 0 Then
            gridFS.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(gridFS.Rows(0))
        End If

        ' These bookkeeping columns go to gp_SetColumnChooser, and the four ID columns below are
        ' also kept out of the column chooser.
        Dim sHiddenColList As String = "FSCounter,FSID,QBLinkID,LastUpdated"
        gp_SetColumnChooser(gridFS, sHiddenColList)
        gridFS.DisplayLayout.Bands(0).Columns.Item("EmployeeID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        gridFS.DisplayLayout.Bands(0).Columns.Item("EGID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        gridFS.DisplayLayout.Bands(0).Columns.Item("ActivityID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        gridFS.DisplayLayout.Bands(0).Columns.Item("AGID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        ' Cleared only at the very end of Load, so until then the flag still reports that loading
        ' is in progress.
        fi_FormLoad = False
        Me.Tag = "Fee Schedule"
        Me.ActiveControl = cmbFS
        cmbFS.Focus()
    End Sub

    Private Sub InitializeForm()
        gp_SetTabs(tabFS)

        ' Only a CustomException from the tooltip or security setup is caught here. It closes the
        ' form and skips all loading below. Other exceptions leave this method.
        Try
            fp_AssignToolTips()
            fp_SetSFSSecurity()
        Catch CustomErr As CustomException
            Me.Close()
            Exit Sub
        End Try
        Try
            gp_cnGlobal(True)
            Me.f_CmdFSSel.Connection = cnGlobal
            Me.f_CmdFSIns.Connection = cnGlobal
            Me.f_CmdFSUpd.Connection = cnGlobal
            Me.f_CmdFSDel.Connection = cnGlobal

            Me.f_CmdFSDetailSel.Connection = cnGlobal
            Me.f_CmdFSDetailIns.Connection = cnGlobal
            Me.f_CmdFSDetailUpd.Connection = cnGlobal
            Me.f_CmdFSDetailDel.Connection = cnGlobal

            ' Any saved State other than "2" restores the saved rectangle, which defaults to 0,0
            ' with a size of 624 by 333. "2" opens the form maximized.
            If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                SetBounds(CInt(gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Width", "624")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Height", "333")))
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            ' The schema goes into a separate table, FeeScheduleA, which is used only to read the
            ' FSName length limit for txtDesc below.
            f_daFeeSchedule.FillSchema(f_dsFeeSchedule, SchemaType.Source, "FeeScheduleA")
            ' Set before Fill, so the FeeSchedule table created by Fill also gets key information.
            ' Later refills can then match existing rows.
            f_daFeeSchedule.MissingSchemaAction = MissingSchemaAction.AddWithKey
            f_daFeeSchedule.Fill(f_dsFeeSchedule, "FeeSchedule")

            txtDesc.MaxLength = f_dsFeeSchedule.Tables("FeeScheduleA").Columns("FSName").MaxLength

            cmbFS.DataSource = f_dsFeeSchedule.Tables("FeeSchedule")
            ' Shows the first column of the first schedule row as the combo text.
            If cmbFS.Rows.Count > 0 Then cmbFS.Text = f_dsFeeSchedule.Tables("FeeSchedule").Rows(0).Item(0)

            Application.DoEvents()  ' - let UI catch up
            ' Cleared here and set again from cmbFS.Value further down, once sorting and filters
            ' have been applied.
            fs_LastID = ""

            f_daFeeSheDetails.FillSchema(f_dsFeeSchedule, SchemaType.Source, "FeeScheduleDetailA")
            ' The condition 1 = 2 is never true, so Fill creates FeeScheduleDetail with the listed
            ' columns but no rows, giving gridFS a bound but empty source.
            f_daFeeSheDetails.SelectCommand.CommandText = "SELECT FSCounter, FSID, ActivityID, FSBillRate, " & _
                        "FSOTMulti, EmployeeID, FSDirectMulti, EGID, AGID, FSBRMarkup, FSCostRate, " & _
                        "FSMinHours, FSMemo, LastUpdated, QBLinkID " & _
                        "FROM FeeScheduleDetail Where 1 = 2"
            f_daFeeSheDetails.Fill(f_dsFeeSchedule, "FeeScheduleDetail")

            gridFS.DataSource = f_dsFeeSchedule.Tables("FeeScheduleDetail")

            fp_GetFSDetails()
            fp_PopulateCombo()
            fp_ConfigureUltraDropDown()

            Application.DoEvents()
            gp_SortFromRegistry(Me.gridFS, Me.Name, "RECORDSOURCE", "RECORDSORT", "EmployeeID")
            gp_SortFromRegistry(Me.GridActFilter, Me.Name, "RECORDSOURCEOFACT", "RECORDSORTOFACT", "")
            gp_SortFromRegistry(Me.GridActGrpFilter, Me.Name, "RECORDSOURCEOFACTGRP", "RECORDSORTOFACTGRP", "")
            gp_SortFromRegistry(Me.GridEmpFilter, Me.Name, "RECORDSOURCEOFACTEMP", "RECORDSORTOFACTEMP", "")
            gp_SortFromRegistry(Me.GridEmpGrpFilter, Me.Name, "RECORDSOURCEOFACTEMPGRP", "RECORDSORTOFACTEMPGRP", "")

            gp_SortComboFromRegistry2(cmbFS, Me.Name)
            gp_SortComboFromRegistry2(dropdownAC, Me.Name)
            gp_SortComboFromRegistry2(dropdownEmp, Me.Name)
            gp_SortComboFromRegistry2(dropdownEmpGroup, Me.Name)
            gp_SortComboFromRegistry2(dropdownAG, Me.Name)
            '    ToolBar filter start  .......
            If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars(0).DockedPosition = DockedPosition.Floating
            End If

            ' Raised only while the four filter selections are restored from settings, so code
            ' that reads this flag can tell these changes from user actions.
            fbFilterSelInProgress = True

            gp_GetFilterSettings(Me.Name, chkActivity, GridActFilter, lblActCount)
            gp_GetFilterSettings(Me.Name, chkAG, GridActGrpFilter, lblActGrpCount)
            gp_GetFilterSettings(Me.Name, chkEmp, GridEmpFilter, lblEmpCount)
            gp_GetFilterSettings(Me.Name, chkEG, GridEmpGrpFilter, lblEmpGrpCount)

            fbFilterSelInProgress = False

            Application.DoEvents()
            '   ToolBar filter end  .......
            chkShowVendors.CheckState = gf_GetRegSetting("BQ90", Me.Name, "chkShowVendors", "0")
            ' SHOW HIDE LOGIC
            With gridFS.DisplayLayout.Bands(0)
                ' The Boolean defaults decide the columns for a first run. Bill Rate and Cost Rate
                ' are shown, and the other five are hidden until the user changes them.
                .Columns("FSBillRate").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Bill Rate", False)
                .Columns("FSCostRate").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Cost Rate", False)
                .Columns("FSMinHours").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Min Hrs", True)
                .Columns("FSBRMarkup").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "BR Mult", True)
                .Columns("FSOTMulti").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "OT Mult", True)
                .Columns("FSMemo").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Memo", True)
                .Columns("FSDirectMulti").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "CR Mult", True)
            End With

            fs_LastID = cmbFS.Value
            tabFS.TabIndex = 0

            Application.DoEvents()
            If cmbFS.Enabled Then
                cmbFS.Focus()
            End If
            Application.DoEvents()
            _NoRecords = False

            ' After the status list is filled, the status shown is written back into the matching
            ' schedule row.
            fp_FillStatus()
            Dim foundRows() As DataRow
            ' Single quotes are doubled for the filter expression, so an ID such as O'Neil becomes
            ' 'O''Neil' and still matches.
            foundRows = f_dsFeeSchedule.Tables("FeeSchedule").Select("FSID='" & cmbFS.Text.Trim.Replace("'", "''") & "'")
            If foundRows.Length > 0 Then
                ' BeginEdit and EndEdit wrap the change, so it is committed to the row as one
                ' edit.
                foundRows(0).BeginEdit()
                foundRows(0).Item("Status") = cmbStatus.Text.Trim
                foundRows(0).EndEdit()
            End If
            fp_SetFilters()

            cmdShowAct.Text = gs_ActivityCode_CusLabels(0)
            ' The label gets "s..." appended, so a label of "Staff" becomes "Staffs...".
            cmdShowEmp.Text = gs_Employee_CusLabels(0) & "s..."
            ' Up to the first three characters of each custom label are used. A shorter label
            ' is used whole.
            cmdShowActGrp.Text = gs_ActivityCode_CusLabels(0).Substring(0, Math.Min(3, gs_ActivityCode_CusLabels(0).Length)) & " Groups"
            cmdShowEmpGrp.Text = gs_Employee_CusLabels(0).Substring(0, Math.Min(3, gs_Employee_CusLabels(0).Length)) & " Groups"
            chkShowVendors.Text = "Show " & gs_Vendor_CusLabels(0) & "s"

            ' Each button loads bottom.gif from the Misc folder under AppPath. If the file is
            ' missing, an exception jumps to the handler below and skips every later step,
            ' including the cursor reset.
            cmdShowAct.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            cmdShowEmp.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            cmdShowActGrp.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            cmdShowEmpGrp.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))

            If gridFS.Rows.Count > 0 Then
                gridFS.ActiveRowScrollRegion.ScrollRowIntoView(gridFS.Rows(0))
                gridFS.Rows(0).Activated = True
            End If

            ' Saved preferences are applied to the main grid and all four filter grids, each given
            ' its current column count.
            gp_GetPreferences(Me.Name, Me.gridFS, Me.gridFS.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, Me.GridActFilter, Me.GridActFilter.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, Me.GridEmpFilter, Me.GridEmpFilter.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, Me.GridActGrpFilter, Me.GridActGrpFilter.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, Me.GridEmpGrpFilter, Me.GridEmpGrpFilter.DisplayLayout.Bands(0).Columns.Count, False, False)

            ' Passes the last column index, so a grid with 5 columns is given 4.
            gp_RegistrySetColWidths(Me, Me.GridActFilter, Me.GridActFilter.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetColWidths(Me, Me.GridEmpFilter, Me.GridEmpFilter.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetColWidths(Me, Me.GridActGrpFilter, Me.GridActGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetColWidths(Me, Me.GridEmpGrpFilter, Me.GridEmpGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetColPos(Me, Me.GridActFilter, Me.GridActFilter.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetColPos(Me, Me.GridEmpFilter, Me.GridEmpFilter.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetColPos(Me, Me.GridActGrpFilter, Me.GridActGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetColPos(Me, Me.GridEmpGrpFilter, Me.GridEmpGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1)

            ' Restores the normal cursor only when every step above has succeeded.
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Any failure during loading is passed to gp_ExceptionHandler with the same arguments
            ' the Load handler uses, instead of leaving the method.
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

End Class
