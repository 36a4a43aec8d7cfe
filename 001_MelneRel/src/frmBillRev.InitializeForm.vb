' Prepares the bill review form when it opens. A security check runs first, and the form closes if
' that check throws a CustomException. Window bounds, toolbar docking, grid column visibility,
' toolbar toggles and filter combo text are then restored from registry values under "BQ90", keyed
' by the form name. After that it opens the global connection, points the transaction commands at
' it, fills the transaction dataset and sets its key, and then fills the combos and restores the
' last user's info.
Imports BQExcelExport.modDefaultSpreadsheet
Imports CLNTWIZLib
Imports EMPWIZLib
Imports QBWizard2008.modQBStuff
Imports QBWizard2008.clsQBInterface90
Imports BQSFSWIZLib
Imports BQ.Integration.BQPTIntegration
Imports BQ.Integration.BQSBAIntegration
Imports BQSBAINTLib

Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region
	''' <summary>
	''' The form stays disabled from the start of loading until every step succeeds. A
	''' CustomException inside the main block is swallowed silently, while other exceptions go to
	''' gp_ExceptionHandler.
	''' </summary>
	Private Sub subInitiliazeForm()

		' The security call has its own Try so that a CustomException closes the form and exits
		' before any registry or database work begins.
		Try
			fp_SetBRSecurity()
		Catch oApp As CustomException
			Me.Close()
			Exit Sub
		End Try

        Try
            ' Enabled is set back to True only near the end of this Try block, after all loading
            ' steps have completed.
            Me.Enabled = False

            'resize form
            If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                ' Any saved State other than "2" restores the saved bounds. If nothing was saved,
                ' the defaults place the form at 0,0 with size 792 by 402.
                Me.SetBounds(CInt(gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Width", "792")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Height", "402")))
            Else
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If

            'Resize Toolbar
            If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                ' The docked position changes only when the saved value is exactly "1"; otherwise
                ' the designer's position is kept.
                Me.TB.Toolbars(0).DockedPosition = CType(1, Infragistics.Win.UltraWinToolbars.DockedPosition)
            End If

            fp_CreateDataStructure() 'create this data structure each time to pick up any new users

            'Set Grid Layout
            gp_GetPreferences(Me.Name, Me.gridBR, gridBR.DisplayLayout.Bands(0).Columns.Count - 1, False, False)

            ' Each column's Hidden flag is read from a registry value named after the column. With
            ' no saved value, Discount gives CStr(False) = "False", CBool turns that into False,
            ' and the column is shown. On first use only Discount, AmtBillable, PercentComplete
            ' and G start visible.
            With gridBR.DisplayLayout.Bands(0)
                .Columns("AmtBilled").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "AmtBilled", CStr(True)))
                .Columns("AmtPaid").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "AmtPaid", CStr(True)))
                .Columns("AmtOwed").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "AmtOwed", CStr(True)))
                .Columns("Discount").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "Discount", CStr(False)))
                .Columns("ClientID").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ClientID", CStr(True)))
                .Columns("ProjMgr").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ProjMgr", CStr(True)))
                .Columns("Description").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "Description", CStr(True)))
                .Columns("ServiceAmt").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ServiceAmt", CStr(True)))
                .Columns("ExpAmt").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ExpAmt", CStr(True)))
                .Columns("ServiceTaxAmt").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ServiceTaxAmt", CStr(True)))
                .Columns("ExpTaxAmt").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ExpTaxAmt", CStr(True)))
                .Columns("InvDate").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "InvDate", CStr(True)))
                .Columns("CliConID").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "CliConID", CStr(True)))
                .Columns("MainServiceTaxAmt").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "MainServiceTaxAmt", CStr(True)))
                .Columns("MainExpenseTaxAmt").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "MainExpenseTaxAmt", CStr(True)))
                .Columns("AmtBillable").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "AmtBillable", CStr(False)))
                .Columns("TotalLabour").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "TotalLabour", CStr(True)))
                .Columns("TotalExpense").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "TotalExpense", CStr(True)))
                .Columns("ServiceAmtBilledtoDate").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ServiceAmtBilledtoDate", CStr(True)))
                .Columns("ExpAmtBilledtoDate").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ExpAmtBilledtoDate", CStr(True)))
                .Columns("DueDate").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "DueDate", CStr(True)))
                .Columns("ContractType").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ContractType", CStr(True)))
                .Columns("ContractAmount").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ContractAmount", CStr(True)))
                .Columns("RetPaid").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "RetPaid", CStr(True)))
                .Columns("RetAvail").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "RetAvail", CStr(True)))
                .Columns("PercentComplete").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "PercentComplete", CStr(False)))
                .Columns("ClientRetAvail").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ClientRetAvail", CStr(True)))
                .Columns("ProjectPONum").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ProjectPONum", CStr(True)))
                .Columns("ProjectJournal").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ProjectJournal", CStr(True)))
                .Columns("TaxAmt").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "TaxAmt", CStr(True)))
                .Columns("G").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "G", CStr(False)))
                .Columns("ExtraAmount").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ExtraAmount", CStr(True)))
                .Columns("ExtraAmountBilledtoDate").Hidden = CBool(gf_GetRegSetting("BQ90", Me.Name, "ExtraAmountBilledtoDate", CStr(True)))
            End With

            'Set the column chooser
            gp_SetColumnChooser(Me.gridBR, "Inv,ProjectID,RetApply,AmtNextDue,Bill,Joint,Row,BillSched,BSDCounter,Memo,Memo2,ProjJointFlag")

            subSetColorPreferences()

            'Set toolbar preferences
            CType(TB.Tools("kPercent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "kPercent", CStr(False)))
            ' Both toggles are restored from the registry. kAutoFit defaults to checked, while
            ' kPercent, kShowActiveOnly and kShowVendors default to unchecked.
            CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "kAutoFit", CStr(True)))

            CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = _
                          CBool(gf_GetRegSetting("BQ90", Me.Name, "kShowActiveOnly", CStr(False)))
            CType(Me.TB.Tools("kShowVendors"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = _
                          CBool(gf_GetRegSetting("BQ90", Me.Name, "kShowVendors", CStr(False)))

            ' The percent-complete label is shown exactly when the kPercent toggle is checked.
            If CType(TB.Tools("kPercent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                Me.lblPercentComplete.Visible = True
            Else
                Me.lblPercentComplete.Visible = False
            End If

            cmbProject.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbProject", ""))
            cmbProject2.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbProject2", ""))
            cmbEmp.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbEmp", ""))
            cmbEmp2.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbEmp2", ""))
            ' With no saved value, the period defaults to "Last Month".
            cmbPeriod.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbPeriod", "Last Month"))

            ' A saved "Billing Through" period is never restored and falls back to "Last Month".
            ' Only the BILLINGTHROUGH setting below can select the billing period, as "Billing Up
            ' To".
            If cmbPeriod.Text.Trim = "Billing Through" Then
                cmbPeriod.Text = "Last Month"
            End If
            ' When this security entry is 0, both ends of the employee range are set to the
            ' current user ID, which overrides the values just read from the registry.
            If gi_BillReviewSec(4) = 0 Then 'read only mode, remember last selection
                cmbEmp.Text = gs_UserID
                cmbEmp2.Text = gs_UserID
            End If

            cmbClient.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbClient", ""))
            cmbClient2.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbClient2", ""))

            ' The global connection must be set up before the transaction commands are assigned to
            ' cnGlobal and before the Fill that uses them.
            gp_cnGlobal(True)

            ' The loading flag is raised before the view-by text and the combos are set, and this
            ' method never clears it.
            blnIsLoading = True

            ' The default view-by text is built from the first custom project label plus "
            ' Manager".
            cmbViewBy.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "cmbViewBy", gs_Project_CusLabels(0) & " Manager"))

            Me.gridBR.DisplayLayout.Bands(0).ScrollTipField = "ProjectID"

            'set the data adapters connection
            Me.f_cmdTranDel.Connection = cnGlobal
            Me.f_cmdTranIns.Connection = cnGlobal
            Me.f_cmdTranSel.Connection = cnGlobal
            Me.f_cmdTranUpd.Connection = cnGlobal

            ' This Fill depends on the select command's connection assigned just above.
            Me.f_daTransaction.Fill(Me.f_dsTransaction, "Transaction")

            'set the primary key of the data table
            'This is required in order to correctly update the database
            Dim arrPrimaryKey(1) As DataColumn
            arrPrimaryKey(0) = Me.f_dsTransaction.Tables("Transaction").Columns("TransactionID")
            Me.f_dsTransaction.Tables("Transaction").PrimaryKey = arrPrimaryKey

            fi_LastRow = -1

            fp_FillCombos()
            fp_GetLastUserInfo()

            ' The date pickers are checked only after the combos are filled and the last user info
            ' is restored. Any period other than "Custom" locks both dates.
            If cmbPeriod.Text <> "Custom" Then
                dateFrom.Enabled = False
                dateTo.Enabled = False
            End If

            ' The comparison ignores case because of ToUpper. When the setting is TRUE, it
            ' overrides any restored period with "Billing Up To" and leaves only the To date
            ' editable.
            If gf_GetSettings("FRMBILLREV", "BILLINGTHROUGH").ToUpper = "TRUE" Then
                cmbPeriod.Text = "Billing Up To"
                dateFrom.Enabled = False
                dateTo.Enabled = True
            End If

            Me.Enabled = True
            ' The view-by text is recorded only after every load step above has set it.
            fs_GotFocusText = cmbViewBy.Text

            _NoRecords = False
            Cursor.Current = System.Windows.Forms.Cursors.Default

            subDisplayCustomLabels()
            ' The last-refreshed time is stamped only when initialization reaches the end without
            ' an exception.
            f_dtLastRefreshed = Now()
        Catch oApp As CustomException
        Catch ex As Exception
            ' Only exceptions other than CustomException reach the handler; a CustomException here
            ' is caught and dropped.
            gp_ExceptionHandler(ex, False, True)
        End Try

	End Sub
End Class
