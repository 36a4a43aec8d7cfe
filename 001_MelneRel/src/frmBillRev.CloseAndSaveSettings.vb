' Runs when the billing review form closes and persists its layout and filters, then tidies shared
' data. It first writes window geometry, toolbar dock position, combo and date filter text, and
' grid column visibility, widths, row height and order. Each value goes to the "BQ90" section
' under the form's Name. The database steps are: an optional prompt to copy edited percentages,
' clearing project selection flags, resetting 'L' time and expense lines to 'N' when details were
' opened, and deleting flagged journal entries. Data adapters, commands and tables are then
' disposed, usage tracking ends, and the shared DefInstance reference is cleared.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports BQQBWizard90

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    Private Sub frmBillRev_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The wait cursor is shown before the long run of settings writes and queries, and
        ' DoEvents lets the cursor change paint first. It is put back to the default only in the
        ' Finally block at the end of the Try.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Enable a Wait Cursor
        System.Windows.Forms.Application.DoEvents()

        ' sSql holds both SQL text and, further down, the section name "BQ90", and sMessage later
        ' holds the form's Name rather than a message. ex is the variable the Catch clause assigns
        ' into.
        Dim sSql As String
        Dim sMessage As String
        Dim ex As Exception
        Dim sName As String

        'Save the setting of the form's position and size on the
        'desktop so that it can be opened in the same way in
        'subsequent instances of the form.

        'Save the setting of the form to last known - normal, maximized or minimized
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' Every save below follows the same pattern: Name is read into a local, the local is
            ' passed as the key, and the local is assigned back to Name after the call.
            sName = Me.Name
            GetRegistrySettings.gf_SaveRegSetting("BQ90", sName, "Top", (Me.Top))
            Me.Name = sName

            sName = Me.Name
            GetRegistrySettings.gf_SaveRegSetting("BQ90", sName, "Width", (Me.Width))
            Me.Name = sName

            sName = Me.Name
            GetRegistrySettings.gf_SaveRegSetting("BQ90", sName, "Left", (Me.Left))
            Me.Name = sName

            sName = Me.Name
            GetRegistrySettings.gf_SaveRegSetting("BQ90", sName, "Height", (Me.Height))
            Me.Name = sName

            sName = Me.Name
            ' In Normal state the bounds are saved with State "0". When maximized, only State "2"
            ' is written, so the stored Top/Left/Width/Height keep the last normal-size bounds.
            ' Minimized matches neither branch, so nothing here is written and earlier values
            ' remain.
            GetRegistrySettings.gf_SaveRegSetting("BQ90", sName, "State", "0")
            Me.Name = sName
        ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            sName = Me.Name
            GetRegistrySettings.gf_SaveRegSetting("BQ90", sName, "State", "2")
            Me.Name = sName
        End If

        'Save the Toolbar Settings
        sName = Me.Name
        ' Only the first toolbar's docked position is stored.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", sName, "DockedPosition", TB.Toolbars(0).DockedPosition)
        Me.Name = sName

        ' The prompt uses the first custom project label, so a label of "Job" yields "Jobs" and
        ' "Job table" in the text. The flag is cleared whether the answer is Yes or No.
        If fb_PercentageChanged = True Then
            sMessage = "You have modified the percent Complete field for one or more" & vbLf
            sMessage = sMessage & gs_Project_CusLabels(0) & "s. Would you like to copy the revised percent complete" & vbLf
            sMessage = sMessage & "values to the " & gs_Project_CusLabels(0) & " table?" & vbLf & vbLf

            If MessageBox.Show(sMessage, "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Call UpdateProjectPercentages()
            End If

            fb_PercentageChanged = False
        End If

        ' Called after the percentage prompt and before the Project selection flags are cleared
        ' below.
        fp_ChangeLtoN()

        ' Clears the flag on every Project row that has a nonzero value, not only rows this form
        ' selected. The WHERE limits the write to rows that need it.
        sSql = "UPDATE Project SET SelectionFlag = 0 WHERE SelectionFlag <> 0 ;"
        gf_ExecuteQuery(sSql, Nothing)

        gs_DetailType = ""
        ' The form is hidden here, so the remaining settings writes and queries run while it is
        ' not shown.
        Me.Visible = False

        'User Settings
        GetRegistrySettings.gp_RegistrySetColWidths(Me, gridBR, gridBR.DisplayLayout.Bands(0).Columns.Count - 1)
        GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridBR)
        GetRegistrySettings.gp_RegistrySetColPos(Me, gridBR, gridBR.DisplayLayout.Bands(0).Columns.Count - 1)

        sSql = "BQ90"
        sMessage = Me.Name
        ' Filter texts here are written even when blank. Uppercase keys such as CMBVIEWBY are
        ' written further down only when the trimmed text is nonblank. If the store matches key
        ' names without regard to case, as the Windows registry does, that later write replaces
        ' this value with the trimmed text, and a blank value stays as written here.
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbViewBy", cmbViewBy.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbProject", cmbProject.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbProject2", cmbProject2.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbEmp", cmbEmp.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbEmp2", cmbEmp2.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbClient", cmbClient.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbClient2", cmbClient2.Text)
        Me.Name = sMessage

        ' Each entry stores the Hidden flag of one band 0 column under the column's own key. Every
        ' key named here must exist in band 0, because the Columns lookup fails for an unknown
        ' key, and this code is outside the Try below.
        With gridBR.DisplayLayout.Bands(0)

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "AmtBilled", .Columns("AmtBilled").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "AmtPaid", .Columns("AmtPaid").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "AmtOwed", .Columns("AmtOwed").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "Discount", .Columns("Discount").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ClientID", .Columns("ClientID").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ProjMgr", .Columns("ProjMgr").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "Description", .Columns("Description").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ServiceAmt", .Columns("ServiceAmt").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ExpAmt", .Columns("ExpAmt").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ServiceTaxAmt", .Columns("ServiceTaxAmt").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ExpTaxAmt", .Columns("ExpTaxAmt").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "InvDate", .Columns("InvDate").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CliConID", .Columns("CliConID").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "MainServiceTaxAmt", .Columns("MainServiceTaxAmt").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "MainExpenseTaxAmt", .Columns("MainExpenseTaxAmt").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "AmtBillable", .Columns("AmtBillable").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "TotalLabour", .Columns("TotalLabour").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "TotalExpense", .Columns("TotalExpense").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ServiceAmtBilledtoDate", .Columns("ServiceAmtBilledtoDate").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ExpAmtBilledtoDate", .Columns("ExpAmtBilledtoDate").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "DueDate", .Columns("DueDate").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ContractType", .Columns("ContractType").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ContractAmount", .Columns("ContractAmount").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "RetPaid", .Columns("RetPaid").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "RetAvail", .Columns("RetAvail").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "PercentComplete", .Columns("PercentComplete").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ClientRetAvail", .Columns("ClientRetAvail").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ProjectPONum", .Columns("ProjectPONum").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ProjectJournal", .Columns("ProjectJournal").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "TaxAmt", .Columns("TaxAmt").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "G", .Columns("G").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ExtraAmount", .Columns("ExtraAmount").Hidden)
            Me.Name = sMessage

            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "ExtraAmountBilledtoDate", .Columns("ExtraAmountBilledtoDate").Hidden)
            Me.Name = sMessage

        End With

        sSql = "BQ90"
        sMessage = Me.Name
        ' Each tool looked up here must be a StateButtonTool, or the CType cast throws. Its
        ' Checked value is stored so the toggle state can be restored.
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "kShowActiveOnly", CType(TB.Tools("kShowActiveOnly"), StateButtonTool).Checked)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "kShowVendors", CType(TB.Tools("kShowVendors"), StateButtonTool).Checked)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "kPercent", CType(TB.Tools("kPercent"), StateButtonTool).Checked)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "kAutoFit", CType(TB.Tools("kAutoFit"), StateButtonTool).Checked)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        ' The group combos get the same two writes as the filter combos: the raw text now, and the
        ' trimmed uppercase-key copy below when nonblank.
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cboPG", cboPG.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cboPG2", cboPG2.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cboEG", cboEG.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cboEG2", cboEG2.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cboCG", cboCG.Text)
        Me.Name = sMessage

        sSql = "BQ90"
        sMessage = Me.Name
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cboCG2", cboCG2.Text)
        Me.Name = sMessage

        ' From here on, values are trimmed and saved only when nonblank, so clearing a box does
        ' not erase a previously stored choice under these keys.
        If cmbEmp.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CMBEMP", cmbEmp.Text.Trim())
            Me.Name = sMessage
        End If
        If cmbEmp2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CMBEMP2", cmbEmp2.Text.Trim())
            Me.Name = sMessage
        End If

        If cmbClient.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CMBCLIENT", cmbClient.Text.Trim())
            Me.Name = sMessage
        End If
        If cmbClient2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CMBCLIENT2", cmbClient2.Text.Trim())
            Me.Name = sMessage
        End If

        If cmbProject.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CMBPROJECT", cmbProject.Text.Trim())
            Me.Name = sMessage
        End If
        If cmbProject2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CMBPROJECT2", cmbProject2.Text.Trim())
            Me.Name = sMessage
        End If

        If cmbViewBy.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CMBVIEWBY", cmbViewBy.Text.Trim())
            Me.Name = sMessage
        End If

        ' Convert.ToString returns an empty string for Nothing, so an unset date is skipped. A set
        ' date is stored as text in the current culture's format.
        If Convert.ToString(dateFrom.Value) <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "DATEFROM", Convert.ToString(dateFrom.Value))
            Me.Name = sMessage
        End If
        If Convert.ToString(dateTo.Value) <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "DATETO", Convert.ToString(dateTo.Value))
            Me.Name = sMessage
        End If

        If cboEG.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOEG", cboEG.Text.Trim())
            Me.Name = sMessage
        End If
        If cboEG2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOEG2", cboEG2.Text.Trim())
            Me.Name = sMessage
        End If

        If cboCG.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOCG", cboCG.Text.Trim())
            Me.Name = sMessage
        End If
        If cboCG2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOCG2", cboCG2.Text.Trim())
            Me.Name = sMessage
        End If

        If cboPG.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOPG", cboPG.Text.Trim())
            Me.Name = sMessage
        End If
        If cboPG2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOPG2", cboPG2.Text.Trim())
            Me.Name = sMessage
        End If

        ' The client manager and contract type boxes have only these conditional uppercase keys,
        ' with no unconditional write above.
        If cboClientMgr.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOCLIENTMGR", cboClientMgr.Text.Trim())
            Me.Name = sMessage
        End If
        If cboClientMgr2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOCLIENTMGR2", cboClientMgr2.Text.Trim())
            Me.Name = sMessage
        End If

        If cboContractType.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOCONTRACT_TYPE", cboContractType.Text.Trim())
            Me.Name = sMessage
        End If
        If cboContractType2.Text.Trim <> "" Then
            sSql = "BQ90"
            sMessage = Me.Name
            GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "CBOCONTRACT_TYPE2", cboContractType2.Text.Trim())
            Me.Name = sMessage
        End If

        ' This test must come before the next line forces Normal state; otherwise the maximized
        ' case could never be seen here.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            gi_ResizeProblem = -1
        End If

        ' State "2" was already saved above, so resetting to Normal here does not change the
        ' stored state.
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal

        'If Details were clicked then the Invoice Lines set to Locked are reset to N
        If fb_TEDetailsClicked = True Then
            ' Runs only if time entry details were opened in this session. It resets every
            ' TimeEntry row marked 'L' in the table to 'N', not just rows shown on this form.
            sSql = "UPDATE TimeEntry SET TEBillStatus= 'N' WHERE TEBillStatus = 'L';"
            gf_ExecuteQuery(sSql, Nothing)
        End If

        If fb_ELDetailsClicked = True Then
            ' Same rule for expense lines: every ExpenseLog row with ELBilled 'L' becomes 'N',
            ' only when expense details were opened.
            sSql = "UPDATE ExpenseLog SET ELBilled= 'N' WHERE ELBilled = 'L';"
            gf_ExecuteQuery(sSql, Nothing)
        End If

        sSql = "BQ90"
        sMessage = Me.Name
        ' The period combo is saved unconditionally, including blank text, after the database
        ' resets.
        GetRegistrySettings.gf_SaveRegSetting(sSql, sMessage, "cmbPeriod", cmbPeriod.Text)
        Me.Name = sMessage

        If fb_DeleteJournalEntries = True Then
            ' Matches LinkID values ending in the two characters "{}", so "123{}" is deleted and
            ' "{}123" is kept. Runs only when the journal-delete flag is set.
            sSql = "DELETE FROM ProjectJournal WHERE LinkID Like '%{}'"
            gf_ExecuteQuery(sSql, Nothing)
        End If

        Try
            ' Disposal runs in this order. If any call throws, the Catch exits at once, and the
            ' later disposals, usage tracking end and DefInstance clearing do not run.
            f_daTransaction.Dispose()

            f_dsTransaction.Dispose()

            f_BillSchedUpdCmd.Dispose()
            f_cmdTranDel.Dispose()
            f_cmdTranIns.Dispose()
            f_cmdTranUpd.Dispose()
            f_cmdTranSel.Dispose()
            f_dtBillingReview.Dispose()

            If objBQInstrumentGlobal IsNot Nothing Then

                ' Usage tracking is ended under the form's Name, and only when the global tracking
                ' object exists.
                objBQInstrumentGlobal.EndUsageTrack(Me.Name)

            End If

            ' Clears the shared DefInstance reference held for this form, as the last step on the
            ' success path.
            MelneRel.frmBillRev.DefInstance = Nothing

            ' The Finally block still runs after Exit Sub in either the Try or the Catch, so the
            ' cursor is reset on both paths.
            Exit Sub
        Catch ex
            Exit Sub
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default 'Reset Cursor
        End Try
    End Sub
End Class
