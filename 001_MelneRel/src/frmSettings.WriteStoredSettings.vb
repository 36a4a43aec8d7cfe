' Saves the program's settings through ff_WriteSettings, one call per group and key, along one of
' two paths chosen by RestoreFlag. On the restore path it first runs one DELETE against BQSTable
' on cnGlobal per form group, removing that form's sixteen grid-appearance rows. It then writes
' fixed defaults for the general options, while re-saving the report template boxes and a few
' globals as they stand. On the save path it reads the form's colour, font and row-height fields
' and its check boxes, text boxes and combos, and writes them one by one. Along the way it updates
' several gs_, gi_ and gb_ globals and the main form's status bar text, so the running program
' sees the new values at once.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports System.Globalization
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' RestoreFlag True resets options to defaults and clears stored grid appearance, and False
    ''' saves whatever the settings form currently shows. Either way each value goes out in its own
    ''' ff_WriteSettings call, so a call that throws part way leaves the earlier keys written and
    ''' the later ones untouched.
    ''' </summary>
    Private Sub fp_SetDisplayVars(ByVal RestoreFlag As Boolean)

        Dim ll_Ret As Integer
        ' Scratch value reused for each check box that is stored in the numeric True/False style.
        ' It holds the CheckState multiplied by True, which gives 0 for Unchecked and -1 for
        ' Checked, before being turned into the stored string.
        Dim ll_bkp_count_exist As Integer

        Dim ls_BackOddColor As System.Drawing.Color
        Dim ls_BackEvenColor As System.Drawing.Color = System.Drawing.Color.White
        Dim ls_temp As String
        Dim ls_ForeOddColor As System.Drawing.Color
        Dim ls_ForeEvenColor As System.Drawing.Color = System.Drawing.Color.Black
        Dim ldbl_RowHeight As Double
        Dim ls_FN As String
        Dim ls_FSZ As String
        Dim ls_FST As String
        Dim ls_TempHour As String

        ls_BackOddColor = System.Drawing.Color.GhostWhite
        ls_ForeOddColor = System.Drawing.Color.Black
        ls_FN = gridSample.Font.Name
        ls_FSZ = CStr(gridSample.Font.Size)
        ls_FST = "Verdana"
        ldbl_RowHeight = gridSample.DisplayLayout.Bands(0).Override.DefaultRowHeight
        ' gp_cnGlobal(True) is called before anything in the procedure uses cnGlobal, so the
        ' DELETE commands below run after it. Keep this call ahead of any new code that builds a
        ' command on cnGlobal.
        Call gp_cnGlobal(True)
        ' The restore path is the only one that deletes rows directly with SQL. The save path
        ' relies solely on ff_WriteSettings, so it never removes a key and only overwrites or
        ' adds.
        If RestoreFlag = True Then
            Dim cmd As System.Data.OleDb.OleDbCommand
            Dim arr_TableName() As String
            Dim SQLIni As Object
            Dim i As Integer
            Dim j As Integer
            Dim arr_SettingsParams() As String

            cmd = New System.Data.OleDb.OleDbCommand
            Call gp_cnGlobal(True)

            ' These 25 group names are the first arguments the save path passes for the grid
            ' appearance keys. A form whose grid settings are added to the save path must also be
            ' listed here, or a restore will leave its stored appearance in place.
            arr_TableName = New String() {"FRMVENDOR", "FRMCALVIEW", "FRMPROJECTCTRL", "FRMACTIVITY", "FRMBILLREV", "FRMBILLSCHED", "FRMBUDG", "FRMESTIMATE", "FRMTIMER", "FRMDOCMANAGEMENT", "FRMCLIENT", "FRMCLICON", "FRMEMP", "FRMEXPENSE", "FRMEXPLOG", "FRMFEESHED", "FRMFEESCHEDEXP", "FRMGROUPING", "FRMPAYMENT", "FRMPROJECT", "FRMREPORTS", "FRMSEARCH", "FRMINVREV", "FRMMANINV", "FRMTIMECARD"}

            ' The sixteen key names are the plain set CBODD through ROWHEIGHT plus the same eight
            ' names with _C appended. Joined to each group name these give 25 × 16 = 400 ParamName
            ' values that the loop below deletes.
            arr_SettingsParams = New String() {"CBODD", "CBEVEN", "CFODD", "CFEVEN", "FN", "FSZ", "FST", "ROWHEIGHT", "CBODD_C", "CBEVEN_C", "CFODD_C", "CFEVEN_C", "FN_C", "FSZ_C", "FST_C", "ROWHEIGHT_C"}

            ' Each pass of the outer loop builds and runs one DELETE for one form group. A restore
            ' therefore issues 25 separate statements rather than one large one, and each
            ' statement matches sixteen names.
            For i = 0 To arr_TableName.GetUpperBound(0)
                ' SQLIni is declared As Object and holds a string, so the Trim, Substring and
                ' Length calls below are late bound. That works only because the file sets Option
                ' Strict Off.
                SQLIni = "DELETE FROM BQSTable WHERE"

                For j = 0 To arr_SettingsParams.GetUpperBound(0)
                    ' Each pass appends one equality test followed by OR. After the first pass for
                    ' FRMVENDOR the text reads DELETE FROM BQSTable WHERE
                    ' ParamName='FRMVENDOR_CBODD' OR, and the sixteenth pass ends with
                    ' ParamName='FRMVENDOR_ROWHEIGHT_C' OR. The group and key are joined by an
                    ' underscore.
                    SQLIni = SQLIni & " ParamName='" & arr_TableName(i) & "_" & arr_SettingsParams(j) & "' OR"
                Next j

                ' The inner loop always leaves a dangling OR. Trim removes the outer spaces, so
                ' the last two characters are O and R, and Substring keeps everything before them.
                ' For example '...ROWHEIGHT_C' OR becomes '...ROWHEIGHT_C' followed by a single
                ' space, which the database ignores. The array is never empty, so there is always
                ' an OR to remove.
                SQLIni = SQLIni.Trim().Substring(0, SQLIni.Trim().Length() - 2)

                ' A fresh OleDbCommand is built for each statement on the shared cnGlobal
                ' connection. ExecuteNonQuery throws if the database rejects the statement. In
                ' that case the groups after the failing one keep their rows, and none of the
                ' defaults below are written.
                cmd = New System.Data.OleDb.OleDbCommand(SQLIni, cnGlobal)
                cmd.ExecuteNonQuery()

            Next i

            cmd = Nothing

            ' CInt(False) is 0 in Visual Basic, so these defaults are stored as the text "0". The
            ' save path stores the same keys as 0 or -1, via CheckState multiplied by True.
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "SKIP_EVAL", CStr(CInt(False)))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "AUTOPOST", CStr(CInt(False)))
            ' TIMEINCR is written as the literal "0.25", and B_HOURS_ONLY as "0". The save path
            ' may replace TIMEINCR with a value converted from an h:mm entry or with the typed
            ' text.
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TIMEINCR", "0.25")
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "B_HOURS_ONLY", "0")
            ll_Ret = ff_WriteSettings("MISC", "DECIMAL_PLACES", "2")
            ll_Ret = ff_WriteSettings("MISC", "APPLY_FILTERS", "Both Grids and Dropdowns")
            ll_Ret = ff_WriteSettings("FRMBILLREV", "AUTO_COMPLETED", "0")
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "AUTOPOST", CStr(CInt(False)))
            ' The three tax amounts are reset to empty strings rather than to zero. Code that
            ' reads them back gets "" after a restore.
            ll_Ret = ff_WriteSettings("TAXES", "TAX1AMT", "")
            ll_Ret = ff_WriteSettings("TAXES", "TAX2AMT", "")
            ll_Ret = ff_WriteSettings("TAXES", "TAX3AMT", "")
            ll_Ret = ff_WriteSettings("WEEK", "WEEKBEGINDAY", "SUNDAY")
            ll_Ret = ff_WriteSettings("REMINDER", "EXIT", "0")
            ll_Ret = ff_WriteSettings("REMINDER", "DAILY", "0")
            ll_Ret = ff_WriteSettings("REMINDER", "WEEKLY", "0")
            ll_Ret = ff_WriteSettings("REMINDER", "MONTHLY", "0")
            ll_Ret = ff_WriteSettings("REMINDER", "NEVER", "")
            ll_Ret = ff_WriteSettings("REMINDER", "WEEKLYON", "")
            ll_Ret = ff_WriteSettings("REMINDER", "DAYON", "")
            ll_Ret = ff_WriteSettings("INTEREST", "RATE", "")
            ll_Ret = ff_WriteSettings("INTEREST", "DAYS", "")
            ll_Ret = ff_WriteSettings("WEEK", "WEEKBEGINDAY", "")
            ll_Ret = ff_WriteSettings("DATE", "FYBEGIN", "")
            ll_Ret = ff_WriteSettings("DATE", "FYEND", "")
            ' The report template boxes are not cleared by a restore. Their current text is
            ' trimmed and written back, so these paths survive a reset. The & "" keeps the
            ' argument a string.
            ls_temp = Trim(txtDIFix.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "FIXEDINV", ls_temp)
            ls_temp = Trim(txtDIHr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HOURLYINV", ls_temp)
            ls_temp = Trim(txtDIHNTE.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HNTEINV", ls_temp)
            ls_temp = Trim(txtDIMrk.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "MARKETINGINV", ls_temp)
            ls_temp = Trim(txtDIOH.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "OVERHEADINV", ls_temp)
            ls_temp = Trim(txtDIPr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "PERCENTAGEINV", ls_temp)
            ls_temp = Trim(txtDIRe.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RECURRINGINV", ls_temp)
            ls_temp = Trim(txtDIRNTE.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RNTEINV", ls_temp)
            ls_temp = Trim(txtDIMan.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "MANUALINV", ls_temp)
            ls_temp = Trim(txtDIJoint.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "JOINTINV", ls_temp)
            ls_temp = Trim(txtDSFix.Text) & ""

            ll_Ret = ff_WriteSettings("REPORTS", "FIXEDST", ls_temp)
            ls_temp = Trim(txtDSHr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HOURLYST", ls_temp)
            ls_temp = Trim(txtDSHNTE.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HNTEST", ls_temp)
            ls_temp = Trim(txtDSMrk.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "MARKETINGST", ls_temp)
            ls_temp = Trim(txtDSOH.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "OVERHEADST", ls_temp)
            ls_temp = Trim(txtDSPr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "PERCENTAGEST", ls_temp)
            ls_temp = Trim(txtDSRe.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RECURRINGST", ls_temp)

            ls_temp = Trim(txtDSRNTE.Text) & ""

            ll_Ret = ff_WriteSettings("REPORTS", "RNTEST", ls_temp)

            ls_temp = Trim(txtDSMan.Text) & ""

            ll_Ret = ff_WriteSettings("REPORTS", "MANUALST", ls_temp)
            ls_temp = Trim(txtDSRetainer.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RETAINERINVOICE", ls_temp)
            ' The backup folder comes from the global gs_directory, not from txtLocbackupdir. The
            ' log folder further down comes from the program's startup path.
            ll_Ret = ff_WriteSettings("MISC", "BACKUPDIR_LOC", gs_directory)
            ll_Ret = ff_WriteSettings("MISC", "AUTO_RUNS", "50")
            ll_Ret = ff_WriteSettings("MISC", "LOG_EVENTS", "0")
            ' gs_AutoRuns is set to the same "50" just stored, so the running program agrees with
            ' the stored AUTO_RUNS without rereading it.
            gs_AutoRuns = "50"
            ll_Ret = ff_WriteSettings("OTHER2", "HIDEDBLOC", "0")
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TAX1HIDE", "0")
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TAX2HIDE", "0")
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TAX3HIDE", "0")
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "TAX1HIDE", "0")
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "TAX2HIDE", "0")
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "TAX3HIDE", "0")
            ' These keys use an empty group name. The save path writes the same keys with an empty
            ' group too, and the two must agree for a saved value to replace a restored one.
            ll_Ret = ff_WriteSettings("", "AUTO_PROJECTID", "0")
            ll_Ret = ff_WriteSettings("", "AUTO_INVOICENUMBER", "0")
            ' LAST_PROJECTID is written from the current gs_LastProjectID, not from a fixed value,
            ' so a restore keeps the last project ID counter as it is.
            ll_Ret = ff_WriteSettings("", "LAST_PROJECTID", gs_LastProjectID)
            ll_Ret = ff_WriteSettings("", "MEMO_FONT", "Arial")
            ll_Ret = ff_WriteSettings("", "ALLOW_CHANGE_MEMO_FONT", "0")
            ll_Ret = ff_WriteSettings("", "SHOW_PAYPAL_ON_INVOICES", "0")
            ll_Ret = ff_WriteSettings("", "PAYPAL_WEBSITE_LINK", "")
            ll_Ret = ff_WriteSettings("", "PAYPAL_ACCOUNT_TYPE", "Personal")
            ll_Ret = ff_WriteSettings("", "PAYPAL_ACCOUNT_EMAIL", "")
            ll_Ret = ff_WriteSettings("", "PAYPAL_CURRENCY_TYPE", "US")
            ll_Ret = ff_WriteSettings("FRMINVREV", "REVERSE_WUD", "1")
            ll_Ret = ff_WriteSettings("FRMBILLREV", "USEMEMO2", "False")
            ll_Ret = ff_WriteSettings("FRMBILLREV", "BILLINGTHROUGH", "False")
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "ELDATELIMIT", "365")
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "ELDATELIMITFORWARD", "365")
            ll_Ret = ff_WriteSettings("FRMTIMECARDMEMO", "MEMOONINVOICES", "True")
            ll_Ret = ff_WriteSettings("FRMTIMECARDMEMO", "MEMOONJOURNAL", "False")
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CONTRACT_AMOUNT_TAX", "1") '1 is excluding tax and 2 is included tax contract amount.
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "IGNORE_OT", "0") 'Jan07 Phase I: Ignore Over Time instead of applying OTR to the multiplied billing rate
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "USE_OTRATES_FOR_CTIME", "0") 'Jan07 Phase I: Use OT Rate for Client Relations Credit Time, 

            'instead of using the employee billing rate fot CTE entries. by deault, it will be" disabled  
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "ALLOW_NEGATIVE_ENTRY", "0") 'by default, negative entry value won't be allowed in Time/Expense
            ' MEMO_FONT_SIZE defaults to "10", which goes with MEMO_FONT "Arial" written above.
            ' The matching globals gs_MemoFont and gs_MemoFontSize are only updated on the save
            ' path.
            ll_Ret = ff_WriteSettings("", "MEMO_FONT_SIZE", "10")

            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TEDATELIMIT", "365")
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TEDATELIMITFORWARD", "365")

            'IRIS BQ-215
            cmbDefaultACVAC.Text = "GEN:VAC"
            ' The combo's Text has just been set to GEN:VAC. The ActivityID is written and copied
            ' into gs_DefaultGENVAC only when the combo then reports a SelectedRow. If no row is
            ' selected, neither the stored ACTIVITY VAC value nor the global changes.
            ' Concatenating with "" turns a Nothing cell value into an empty string.
            If Not cmbDefaultACVAC.SelectedRow Is Nothing Then
                ll_Ret = ff_WriteSettings("ACTIVITY", "VAC", cmbDefaultACVAC.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENVAC = cmbDefaultACVAC.SelectedRow.Cells("ActivityID").Value & ""
            End If

            ' The same pattern repeats for the SICK, HOL and COMP defaults. Each has its own
            ' combo, its own GEN: text and its own global, and each is skipped independently when
            ' its combo selects nothing.
            cmbDefaultACSICK.Text = "GEN:SICK"
            If Not cmbDefaultACSICK.SelectedRow Is Nothing Then
                ll_Ret = ff_WriteSettings("ACTIVITY", "SICK", cmbDefaultACSICK.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENSICK = cmbDefaultACSICK.SelectedRow.Cells("ActivityID").Value & ""
            End If

            cmbDefaultACHOL.Text = "GEN:HOL"
            If Not cmbDefaultACHOL.SelectedRow Is Nothing Then
                ll_Ret = ff_WriteSettings("ACTIVITY", "HOL", cmbDefaultACHOL.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENHOL = cmbDefaultACHOL.SelectedRow.Cells("ActivityID").Value & ""
            End If

            cmbDefaultACCOMP.Text = "GEN:COMP"
            If Not cmbDefaultACCOMP.SelectedRow Is Nothing Then
                ll_Ret = ff_WriteSettings("ACTIVITY", "COMP", cmbDefaultACCOMP.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENCOMP = cmbDefaultACCOMP.SelectedRow.Cells("ActivityID").Value & ""
            End If

            ll_Ret = ff_WriteSettings("FRMTIMECARD", "ALLOW_ZEROHOUR_ENTRY", "1") 'by default, zero hour value will be allowed in Time Entry


            ll_Ret = ff_WriteSettings("TAXES", "MSTCEILING", "0") 'Mar 20, 2009
            ll_Ret = ff_WriteSettings("TAXES", "METCEILING", "0") 'Mar 20, 2009

            ' The log directory is reset to the folder the executable started from, trimmed. The
            ' save path later overwrites it with the trimmed text of txtLogLocation, even when
            ' that text is blank.
            ll_Ret = ff_WriteSettings("MISC", "LOGDIR_LOCATION", System.Windows.Forms.Application.StartupPath.ToString.Trim)


        Else
            'frmVendor 
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CBODD", ColorTranslator.ToOle(fs_CBODDVendor))
            ' Colour fields are stored as OLE colour integers from ColorTranslator.ToOle, which
            ' packs red into the low byte and blue into the third byte. For example Color.White
            ' gives 16777215. GhostWhite, which is R 248, G 248, B 255, gives 248 + 248×256 +
            ' 255×65536 = 16775416.
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENVendor))
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CFODD", ColorTranslator.ToOle(fs_CFODDVendor))
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENVendor))
            ll_Ret = ff_WriteSettings("FRMVENDOR", "FN", fs_FNVendor)
            ll_Ret = ff_WriteSettings("FRMVENDOR", "FSZ", fs_FSZVendor)
            ll_Ret = ff_WriteSettings("FRMVENDOR", "FST", fs_FSTVendor)
            ' ROWHEIGHT is a Double turned into text by CStr, which follows the current culture. A
            ' height of 18.5 is written as "18.5" under a period-decimal culture and as "18,5"
            ' under a comma-decimal one, and a whole height of 20 is written as "20".
            ll_Ret = ff_WriteSettings("FRMVENDOR", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTVendor))
            ' The _C keys are a second set of the same eight appearance values, held in separate
            ' fields with the _C suffix. Together with the plain set they are exactly the sixteen
            ' names the restore path deletes for this group.
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CBODD_C", ColorTranslator.ToOle(fs_CBODDVendor_C))
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENVendor_C))
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CFODD_C", ColorTranslator.ToOle(fs_CFODDVendor_C))
            ll_Ret = ff_WriteSettings("FRMVENDOR", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENVendor_C))
            ll_Ret = ff_WriteSettings("FRMVENDOR", "FN_C", fs_FNVendor_C)
            ll_Ret = ff_WriteSettings("FRMVENDOR", "FSZ_C", fs_FSZVendor_C)
            ll_Ret = ff_WriteSettings("FRMVENDOR", "FST_C", fs_FSTVendor_C)
            ll_Ret = ff_WriteSettings("FRMVENDOR", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTVendor_C))
            'frmProjectCtrl 
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CBODD_C", ColorTranslator.ToOle(fs_CBODDPctrl_C))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENPctrl_C))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CFODD_C", ColorTranslator.ToOle(fs_CFODDPctrl_C))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENPctrl_C))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "FN_C", fs_FNPctrl_C)
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "FSZ_C", fs_FSZPctrl_C)
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "FST_C", fs_FSTPctrl_C)
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTPctrl_C))
            'frmCalView 
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CBODD_C", ColorTranslator.ToOle(fs_CBODDCalView_C))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENCalView_C))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CFODD_C", ColorTranslator.ToOle(fs_CFODDCalView_C))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENCalView_C))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "FN_C", fs_FNCalView_C)
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "FSZ_C", fs_FSZCalView_C)
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "FST_C", fs_FSTCalView_C)
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTCalView_C))
            'frmProjectCtrl 
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CBODD", ColorTranslator.ToOle(fs_CBODDPctrl))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENPctrl))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CFODD", ColorTranslator.ToOle(fs_CFODDPctrl))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENPctrl))
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "FN", fs_FNPctrl)
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "FSZ", fs_FSZPctrl)
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "FST", fs_FSTPctrl)
            ll_Ret = ff_WriteSettings("FRMPROJECTCTRL", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTPctrl))
            'frmCalView 
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CBODD", ColorTranslator.ToOle(fs_CBODDCalView))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENCalView))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CFODD", ColorTranslator.ToOle(fs_CFODDCalView))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENCalView))
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "FN", fs_FNCalView)
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "FSZ", fs_FSZCalView)
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "FST", fs_FSTCalView)
            ll_Ret = ff_WriteSettings("FRMCALVIEW", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTCalView))
            'frmActivity 
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "CBODD", ColorTranslator.ToOle(fs_CBODDactivity))
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENactivity))
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "CFODD", ColorTranslator.ToOle(fs_CFODDactivity))
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENactivity))
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "FN", fs_FNactivity)
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "FSZ", fs_FSZactivity)
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "FST", fs_FSTactivity)
            ll_Ret = ff_WriteSettings("FRMACTIVITY", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTactivity))
            'frmBillRev 
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CBODD", ColorTranslator.ToOle(fs_CBODDbillrev))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENbillrev))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CFODD", ColorTranslator.ToOle(fs_CFODDbillrev))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENbillrev))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "FN", fs_FNbillrev)
            ll_Ret = ff_WriteSettings("FRMBILLREV", "FSZ", fs_FSZbillrev)
            ll_Ret = ff_WriteSettings("FRMBILLREV", "FST", fs_FSTbillrev)
            ll_Ret = ff_WriteSettings("FRMBILLREV", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTbillrev))
            ' MINAMT is parsed with NumberStyles.Currency under the current culture, so symbols,
            ' group separators and parentheses are accepted. For example "$1,250.50" under en-US
            ' becomes 1250.5 and is stored as "1250.5". Blank or non-numeric text throws a
            ' FormatException here, so only the keys written before this line are saved.
            ll_Ret = ff_WriteSettings("FRMBILLREV", "MINAMT", Convert.ToString(Double.Parse(txtMinInvAmt.Text.Trim, NumberStyles.Currency)))
            'frmBillRev 
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CBODD_C", ColorTranslator.ToOle(fs_CBODDbillrev_C))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENbillrev_C))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CFODD_C", ColorTranslator.ToOle(fs_CFODDbillrev_C))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENbillrev_C))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "FN_C", fs_FNbillrev_C)
            ll_Ret = ff_WriteSettings("FRMBILLREV", "FSZ_C", fs_FSZbillrev_C)
            ll_Ret = ff_WriteSettings("FRMBILLREV", "FST_C", fs_FSTbillrev_C)
            ll_Ret = ff_WriteSettings("FRMBILLREV", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTbillrev_C))
            'frmBillSched 
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CBODD", ColorTranslator.ToOle(fs_CBODDbillsched))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENbillsched))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CFODD", ColorTranslator.ToOle(fs_CFODDbillsched))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENbillsched))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "FN", fs_FNbillsched)
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "FSZ", fs_FSZbillsched)
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "FST", fs_FSTbillsched)
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTbillsched))
            'frmBudg 
            ll_Ret = ff_WriteSettings("FRMBUDG", "CBODD", ColorTranslator.ToOle(fs_CBODDbudget))
            ll_Ret = ff_WriteSettings("FRMBUDG", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENbudget))
            ll_Ret = ff_WriteSettings("FRMBUDG", "CFODD", ColorTranslator.ToOle(fs_CFODDbudget))
            ll_Ret = ff_WriteSettings("FRMBUDG", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENbudget))
            ll_Ret = ff_WriteSettings("FRMBUDG", "FN", fs_FNbudget)
            ll_Ret = ff_WriteSettings("FRMBUDG", "FSZ", fs_FSZbudget)
            ll_Ret = ff_WriteSettings("FRMBUDG", "FST", fs_FSTbudget)
            ll_Ret = ff_WriteSettings("FRMBUDG", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTbudget))
            'frmBilLsched 
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CBODD_C", ColorTranslator.ToOle(fs_CBODDbillsched_C))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENbillsched_C))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CFODD_C", ColorTranslator.ToOle(fs_CFODDbillsched_C))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENbillsched_C))
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "FN_C", fs_FNbillsched_C)
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "FSZ_C", fs_FSZbillsched_C)
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "FST_C", fs_FSTbillsched_C)
            ll_Ret = ff_WriteSettings("FRMBILLSCHED", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTbillsched_C))
            'frmBudg 
            ll_Ret = ff_WriteSettings("FRMBUDG", "CBODD_C", ColorTranslator.ToOle(fs_CBODDbudget_C))
            ll_Ret = ff_WriteSettings("FRMBUDG", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENbudget_C))
            ll_Ret = ff_WriteSettings("FRMBUDG", "CFODD_C", ColorTranslator.ToOle(fs_CFODDbudget_C))
            ll_Ret = ff_WriteSettings("FRMBUDG", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENbudget_C))
            ll_Ret = ff_WriteSettings("FRMBUDG", "FN_C", fs_FNbudget_C)
            ll_Ret = ff_WriteSettings("FRMBUDG", "FSZ_C", fs_FSZbudget_C)
            ll_Ret = ff_WriteSettings("FRMBUDG", "FST_C", fs_FSTbudget_C)
            ll_Ret = ff_WriteSettings("FRMBUDG", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTbudget_C))
            'frmEstimate 
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CBODD", ColorTranslator.ToOle(fs_CBODDEstimate))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENEstimate))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CFODD", ColorTranslator.ToOle(fs_CFODDEstimate))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENEstimate))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "FN", fs_FNEstimate)
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "FSZ", fs_FSZEstimate)
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "FST", fs_FSTEstimate)
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTEstimate))
            'frmEstimate 
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CBODD_C", ColorTranslator.ToOle(fs_CBODDEstimate_C))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENEstimate_C))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CFODD_C", ColorTranslator.ToOle(fs_CFODDEstimate_C))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENEstimate_C))
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "FN_C", fs_FNEstimate_C)
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "FSZ_C", fs_FSZEstimate_C)
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "FST_C", fs_FSTEstimate_C)
            ll_Ret = ff_WriteSettings("FRMESTIMATE", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTEstimate_C))
            'frmTimer 
            ll_Ret = ff_WriteSettings("FRMTIMER", "CBODD", ColorTranslator.ToOle(fs_CBODDTimer))
            ll_Ret = ff_WriteSettings("FRMTIMER", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENTimer))
            ll_Ret = ff_WriteSettings("FRMTIMER", "CFODD", ColorTranslator.ToOle(fs_CFODDTimer))
            ll_Ret = ff_WriteSettings("FRMTIMER", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENTimer))
            ll_Ret = ff_WriteSettings("FRMTIMER", "FN", fs_FNTimer)
            ll_Ret = ff_WriteSettings("FRMTIMER", "FSZ", fs_FSZTimer)
            ll_Ret = ff_WriteSettings("FRMTIMER", "FST", fs_FSTTimer)
            ll_Ret = ff_WriteSettings("FRMTIMER", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTTimer))
            'frmTimer 
            ll_Ret = ff_WriteSettings("FRMTIMER", "CBODD_C", ColorTranslator.ToOle(fs_CBODDTimer_C))
            ll_Ret = ff_WriteSettings("FRMTIMER", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENTimer_C))
            ll_Ret = ff_WriteSettings("FRMTIMER", "CFODD_C", ColorTranslator.ToOle(fs_CFODDTimer_C))
            ll_Ret = ff_WriteSettings("FRMTIMER", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENTimer_C))
            ll_Ret = ff_WriteSettings("FRMTIMER", "FN_C", fs_FNTimer_C)
            ll_Ret = ff_WriteSettings("FRMTIMER", "FSZ_C", fs_FSZTimer_C)
            ll_Ret = ff_WriteSettings("FRMTIMER", "FST_C", fs_FSTTimer_C)
            ll_Ret = ff_WriteSettings("FRMTIMER", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTTimer_C))
            'frmDocManagement 
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "CBODD", ColorTranslator.ToOle(fs_CBODDDoc))
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENDoc))
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "CFODD", ColorTranslator.ToOle(fs_CFODDDoc))
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENDoc))
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "FN", fs_FNDoc)
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "FSZ", fs_FSZDoc)
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "FST", fs_FSTDoc)
            ll_Ret = ff_WriteSettings("FRMDOCMANAGEMENT", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTDoc))
            'frmClient 
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CBODD_C", ColorTranslator.ToOle(fs_CBODDclient_C))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENclient_C))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CFODD_C", ColorTranslator.ToOle(fs_CFODDclient_C))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENclient_C))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "FN_C", fs_FNclient_C)
            ll_Ret = ff_WriteSettings("FRMCLIENT", "FSZ_C", fs_FSZclient_C)
            ll_Ret = ff_WriteSettings("FRMCLIENT", "FST_C", fs_FSTclient_C)
            ll_Ret = ff_WriteSettings("FRMCLIENT", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTclient_C))
            'frmClient 
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CBODD", ColorTranslator.ToOle(fs_CBODDclient))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENclient))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CFODD", ColorTranslator.ToOle(fs_CFODDclient))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENclient))
            ll_Ret = ff_WriteSettings("FRMCLIENT", "FN", fs_FNclient)
            ll_Ret = ff_WriteSettings("FRMCLIENT", "FSZ", fs_FSZclient)
            ll_Ret = ff_WriteSettings("FRMCLIENT", "FST", fs_FSTclient)
            ll_Ret = ff_WriteSettings("FRMCLIENT", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTclient))
            'frmClientContact 
            ll_Ret = ff_WriteSettings("FRMCLICON", "CBODD", ColorTranslator.ToOle(fs_CBODDclientcontact))
            ll_Ret = ff_WriteSettings("FRMCLICON", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENclientcontact))
            ll_Ret = ff_WriteSettings("FRMCLICON", "CFODD", ColorTranslator.ToOle(fs_CFODDclientcontact))
            ll_Ret = ff_WriteSettings("FRMCLICON", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENclientcontact))
            ll_Ret = ff_WriteSettings("FRMCLICON", "FN", fs_FNclientcontact)
            ll_Ret = ff_WriteSettings("FRMCLICON", "FSZ", fs_FSZclientcontact)
            ll_Ret = ff_WriteSettings("FRMCLICON", "FST", fs_FSTclientcontact)
            ll_Ret = ff_WriteSettings("FRMCLICON", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTclientcontact))
            'frmEmployee 
            ll_Ret = ff_WriteSettings("FRMEMP", "CBODD", ColorTranslator.ToOle(fs_CBODDemployee))
            ll_Ret = ff_WriteSettings("FRMEMP", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENemployee))
            ll_Ret = ff_WriteSettings("FRMEMP", "CFODD", ColorTranslator.ToOle(fs_CFODDemployee))
            ll_Ret = ff_WriteSettings("FRMEMP", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENemployee))
            ll_Ret = ff_WriteSettings("FRMEMP", "FN", fs_FNemployee)
            ll_Ret = ff_WriteSettings("FRMEMP", "FSZ", fs_FSZemployee)
            ll_Ret = ff_WriteSettings("FRMEMP", "FST", fs_FSTemployee)
            ll_Ret = ff_WriteSettings("FRMEMP", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTemployee))
            'frmEmployee 
            ll_Ret = ff_WriteSettings("FRMEMP", "CBODD_C", ColorTranslator.ToOle(fs_CBODDemployee_C))
            ll_Ret = ff_WriteSettings("FRMEMP", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENemployee_C))
            ll_Ret = ff_WriteSettings("FRMEMP", "CFODD_C", ColorTranslator.ToOle(fs_CFODDemployee_C))
            ll_Ret = ff_WriteSettings("FRMEMP", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENemployee_C))
            ll_Ret = ff_WriteSettings("FRMEMP", "FN_C", fs_FNemployee_C)
            ll_Ret = ff_WriteSettings("FRMEMP", "FSZ_C", fs_FSZemployee_C)
            ll_Ret = ff_WriteSettings("FRMEMP", "FST_C", fs_FSTemployee_C)
            ll_Ret = ff_WriteSettings("FRMEMP", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTemployee_C))
            'frmEmployee 
            ll_Ret = ff_WriteSettings("FRMEMP", "STDWEEKHRS", txtStandardHrsPerWeek.Text.Trim)
            ll_Ret = ff_WriteSettings("FRMEMP", "STDDAYHRS", txtStandardHrsPerDay.Text.Trim)
            'end of standard hour settings
            'frmExpense 
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "CBODD", ColorTranslator.ToOle(fs_CBODDexpense))
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENexpense))
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "CFODD", ColorTranslator.ToOle(fs_CFODDexpense))
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENexpense))
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "FN", fs_FNexpense)
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "FSZ", fs_FSZexpense)
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "FST", fs_FSTexpense)
            ll_Ret = ff_WriteSettings("FRMEXPENSE", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTexpense))
            'frmExpLog 
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CBODD", ColorTranslator.ToOle(fs_CBODDexpenselog))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENexpenselog))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CFODD", ColorTranslator.ToOle(fs_CFODDexpenselog))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENexpenselog))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "FN", fs_FNexpenselog)
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "FSZ", fs_FSZexpenselog)
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "FST", fs_FSTexpenselog)
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTexpenselog))
            'frmExpLog 
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CBODD_C", ColorTranslator.ToOle(fs_CBODDexpenselog_C))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENexpenselog_C))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CFODD_C", ColorTranslator.ToOle(fs_CFODDexpenselog_C))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENexpenselog_C))
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "FN_C", fs_FNexpenselog_C)
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "FSZ_C", fs_FSZexpenselog_C)
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "FST_C", fs_FSTexpenselog_C)
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTexpenselog_C))
            'frmFeeSchedule 
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CBODD_C", ColorTranslator.ToOle(fs_CBODDfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CFODD_C", ColorTranslator.ToOle(fs_CFODDfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "FN_C", fs_FNfeeschedule_C)
            ll_Ret = ff_WriteSettings("FRMFEESHED", "FSZ_C", fs_FSZfeeschedule_C)
            ll_Ret = ff_WriteSettings("FRMFEESHED", "FST_C", fs_FSTfeeschedule_C)
            ll_Ret = ff_WriteSettings("FRMFEESHED", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTfeeschedule_C))
            'frmFeeSchedule 
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CBODD", ColorTranslator.ToOle(fs_CBODDfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CFODD", ColorTranslator.ToOle(fs_CFODDfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESHED", "FN", fs_FNfeeschedule)
            ll_Ret = ff_WriteSettings("FRMFEESHED", "FSZ", fs_FSZfeeschedule)
            ll_Ret = ff_WriteSettings("FRMFEESHED", "FST", fs_FSTfeeschedule)
            ll_Ret = ff_WriteSettings("FRMFEESHED", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTfeeschedule))
            'frmFeeScheduleExp 
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CBODD", ColorTranslator.ToOle(fs_CBODDExpfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENExpfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CFODD", ColorTranslator.ToOle(fs_CFODDExpfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENExpfeeschedule))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "FN", fs_FNExpfeeschedule)
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "FSZ", fs_FSZExpfeeschedule)
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "FST", fs_FSTExpfeeschedule)
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTExpfeeschedule))
            'frmFeeScheduleEXP 
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CBODD_C", ColorTranslator.ToOle(fs_CBODDExpfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENExpfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CFODD_C", ColorTranslator.ToOle(fs_CFODDExpfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENExpfeeschedule_C))
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "FN_C", fs_FNExpfeeschedule_C)
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "FSZ_C", fs_FSZExpfeeschedule_C)
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "FST_C", fs_FSTExpfeeschedule_C)
            ll_Ret = ff_WriteSettings("FRMFEESCHEDEXP", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTExpfeeschedule_C))
            'frmGrouping 
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CBODD_C", ColorTranslator.ToOle(fs_CBODDgrouping_C))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENgrouping_C))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CFODD_C", ColorTranslator.ToOle(fs_CFODDgrouping_C))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENgrouping_C))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "FN_C", fs_FNgrouping_C)
            ll_Ret = ff_WriteSettings("FRMGROUPING", "FSZ_C", fs_FSZgrouping_C)
            ll_Ret = ff_WriteSettings("FRMGROUPING", "FST_C", fs_FSTgrouping_C)
            ll_Ret = ff_WriteSettings("FRMGROUPING", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTgrouping_C))
            'frmPayment 
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CBODD_C", ColorTranslator.ToOle(fs_CBODDpayment_C))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENpayment_C))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CFODD_C", ColorTranslator.ToOle(fs_CFODDpayment_C))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENpayment_C))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "FN_C", fs_FNpayment_C)
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "FSZ_C", fs_FSZpayment_C)
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "FST_C", fs_FSTpayment_C)
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTpayment_C))
            'frmProject 
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CBODD_C", ColorTranslator.ToOle(fs_CBODDproject_C))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENproject_C))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CFODD_C", ColorTranslator.ToOle(fs_CFODDproject_C))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENproject_C))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "FN_C", fs_FNproject_C)
            ll_Ret = ff_WriteSettings("FRMPROJECT", "FSZ_C", fs_FSZproject_C)
            ll_Ret = ff_WriteSettings("FRMPROJECT", "FST_C", fs_FSTproject_C)
            ll_Ret = ff_WriteSettings("FRMPROJECT", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTproject_C))
            'frmGroup 
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CBODD", ColorTranslator.ToOle(fs_CBODDgrouping))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENgrouping))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CFODD", ColorTranslator.ToOle(fs_CFODDgrouping))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENgrouping))
            ll_Ret = ff_WriteSettings("FRMGROUPING", "FN", fs_FNgrouping)
            ll_Ret = ff_WriteSettings("FRMGROUPING", "FSZ", fs_FSZgrouping)
            ll_Ret = ff_WriteSettings("FRMGROUPING", "FST", fs_FSTgrouping)
            ll_Ret = ff_WriteSettings("FRMGROUPING", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTgrouping))
            'frmPayment 
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CBODD", ColorTranslator.ToOle(fs_CBODDpayment))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENpayment))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CFODD", ColorTranslator.ToOle(fs_CFODDpayment))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENpayment))
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "FN", fs_FNpayment)
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "FSZ", fs_FSZpayment)
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "FST", fs_FSTpayment)
            ll_Ret = ff_WriteSettings("FRMPAYMENT", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTpayment))
            'frmProject 
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CBODD", ColorTranslator.ToOle(fs_CBODDproject))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENproject))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CFODD", ColorTranslator.ToOle(fs_CFODDproject))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENproject))
            ll_Ret = ff_WriteSettings("FRMPROJECT", "FN", fs_FNproject)
            ll_Ret = ff_WriteSettings("FRMPROJECT", "FSZ", fs_FSZproject)
            ll_Ret = ff_WriteSettings("FRMPROJECT", "FST", fs_FSTproject)
            ll_Ret = ff_WriteSettings("FRMPROJECT", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTproject))
            'frmReports 
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CBODD", ColorTranslator.ToOle(fs_CBODDreports))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENreports))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CFODD", ColorTranslator.ToOle(fs_CFODDreports))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENreports))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "FN", fs_FNreports)
            ll_Ret = ff_WriteSettings("FRMREPORTS", "FSZ", fs_FSZreports)
            ll_Ret = ff_WriteSettings("FRMREPORTS", "FST", fs_FSTreports)
            ll_Ret = ff_WriteSettings("FRMREPORTS", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTreports))
            ' The aging value for the reports group is stored as trimmed text, alongside that
            ' group's plain appearance keys.
            ll_Ret = ff_WriteSettings("FRMREPORTS", "AGING", txtAgingPr.Text.Trim)
            'frmReports_C 
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CBODD_C", ColorTranslator.ToOle(fs_CBODDreports_C))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENreports_C))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CFODD_C", ColorTranslator.ToOle(fs_CFODDreports_C))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENreports_C))
            ll_Ret = ff_WriteSettings("FRMREPORTS", "FN_C", fs_FNreports_C)
            ll_Ret = ff_WriteSettings("FRMREPORTS", "FSZ_C", fs_FSZreports_C)
            ll_Ret = ff_WriteSettings("FRMREPORTS", "FST_C", fs_FSTreports_C)
            ll_Ret = ff_WriteSettings("FRMREPORTS", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTreports_C))
            'frmSearch_C 
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CBODD_C", ColorTranslator.ToOle(fs_CBODDsearch_C))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENsearch_C))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CFODD_C", ColorTranslator.ToOle(fs_CFODDsearch_C))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENsearch_C))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "FN_C", fs_FNsearch_C)
            ll_Ret = ff_WriteSettings("FRMSEARCH", "FSZ_C", fs_FSZsearch_C)
            ll_Ret = ff_WriteSettings("FRMSEARCH", "FST_C", fs_FSTsearch_C)
            ll_Ret = ff_WriteSettings("FRMSEARCH", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTsearch_C))
            'frmInvRev 
            ll_Ret = ff_WriteSettings("FRMINVREV", "CBODD_C", ColorTranslator.ToOle(fs_CBODDinvrev_C))
            ll_Ret = ff_WriteSettings("FRMINVREV", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENinvrev_C))
            ll_Ret = ff_WriteSettings("FRMINVREV", "CFODD_C", ColorTranslator.ToOle(fs_CFODDinvrev_C))
            ll_Ret = ff_WriteSettings("FRMINVREV", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENinvrev_C))
            ll_Ret = ff_WriteSettings("FRMINVREV", "FN_C", fs_FNinvrev_C)
            ll_Ret = ff_WriteSettings("FRMINVREV", "FSZ_C", fs_FSZinvrev_C)
            ll_Ret = ff_WriteSettings("FRMINVREV", "FST_C", fs_FSTinvrev_C)
            ll_Ret = ff_WriteSettings("FRMINVREV", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTinvrev_C))
            'frmMAnInv 
            ll_Ret = ff_WriteSettings("FRMMANINV", "CBODD_C", ColorTranslator.ToOle(fs_CBODDmaninv_C))
            ll_Ret = ff_WriteSettings("FRMMANINV", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENmaninv_C))
            ll_Ret = ff_WriteSettings("FRMMANINV", "CFODD_C", ColorTranslator.ToOle(fs_CFODDmaninv_C))
            ll_Ret = ff_WriteSettings("FRMMANINV", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENmaninv_C))
            ll_Ret = ff_WriteSettings("FRMMANINV", "FN_C", fs_FNmaninv_C)
            ll_Ret = ff_WriteSettings("FRMMANINV", "FSZ_C", fs_FSZmaninv_C)
            ll_Ret = ff_WriteSettings("FRMMANINV", "FST_C", fs_FSTmaninv_C)
            ll_Ret = ff_WriteSettings("FRMMANINV", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTmaninv_C))
            'frmSearch 
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CBODD", ColorTranslator.ToOle(fs_CBODDsearch))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENsearch))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CFODD", ColorTranslator.ToOle(fs_CFODDsearch))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENsearch))
            ll_Ret = ff_WriteSettings("FRMSEARCH", "FN", fs_FNsearch)
            ll_Ret = ff_WriteSettings("FRMSEARCH", "FSZ", fs_FSZsearch)
            ll_Ret = ff_WriteSettings("FRMSEARCH", "FST", fs_FSTsearch)
            ll_Ret = ff_WriteSettings("FRMSEARCH", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTsearch))
            'frmInvRev 
            ll_Ret = ff_WriteSettings("FRMINVREV", "CBODD", ColorTranslator.ToOle(fs_CBODDinvrev))
            ll_Ret = ff_WriteSettings("FRMINVREV", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENinvrev))
            ll_Ret = ff_WriteSettings("FRMINVREV", "CFODD", ColorTranslator.ToOle(fs_CFODDinvrev))
            ll_Ret = ff_WriteSettings("FRMINVREV", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENinvrev))
            ll_Ret = ff_WriteSettings("FRMINVREV", "FN", fs_FNinvrev)
            ll_Ret = ff_WriteSettings("FRMINVREV", "FSZ", fs_FSZinvrev)
            ll_Ret = ff_WriteSettings("FRMINVREV", "FST", fs_FSTinvrev)
            ll_Ret = ff_WriteSettings("FRMINVREV", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTinvrev))

            ' CStr of a Boolean gives "True" or "False". These two invoice options are therefore
            ' stored as words, not as 0/1 or 0/-1 like the check boxes handled through CheckState.
            ll_Ret = ff_WriteSettings("FRMINVREV", "VOIDINVOICES", CStr(chkVoidInvoice.Checked))
            ll_Ret = ff_WriteSettings("FRMINVREV", "PREPRINTSTATEMENT", CStr(chkPreprintStatement.Checked))

            'frmMAnInv 
            ll_Ret = ff_WriteSettings("FRMMANINV", "CBODD", ColorTranslator.ToOle(fs_CBODDmaninv))
            ll_Ret = ff_WriteSettings("FRMMANINV", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENmaninv))
            ll_Ret = ff_WriteSettings("FRMMANINV", "CFODD", ColorTranslator.ToOle(fs_CFODDmaninv))
            ll_Ret = ff_WriteSettings("FRMMANINV", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENmaninv))
            ll_Ret = ff_WriteSettings("FRMMANINV", "FN", fs_FNmaninv)
            ll_Ret = ff_WriteSettings("FRMMANINV", "FSZ", fs_FSZmaninv)
            ll_Ret = ff_WriteSettings("FRMMANINV", "FST", fs_FSTmaninv)
            ll_Ret = ff_WriteSettings("FRMMANINV", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTmaninv))
            'frmTimeCard 
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CBODD", ColorTranslator.ToOle(fs_CBODDtimecard))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CBEVEN", ColorTranslator.ToOle(fs_CBEVENtimecard))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CFODD", ColorTranslator.ToOle(fs_CFODDtimecard))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CFEVEN", ColorTranslator.ToOle(fs_CFEVENtimecard))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "FN", fs_FNtimecard)
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "FSZ", fs_FSZtimecard)
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "FST", fs_FSTtimecard)
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTtimecard))
            'frmTimeCard 
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CBODD_C", ColorTranslator.ToOle(fs_CBODDtimecard_C))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CBEVEN_C", ColorTranslator.ToOle(fs_CBEVENtimecard_C))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CFODD_C", ColorTranslator.ToOle(fs_CFODDtimecard_C))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "CFEVEN_C", ColorTranslator.ToOle(fs_CFEVENtimecard_C))
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "FN_C", fs_FNtimecard_C)
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "FSZ_C", fs_FSZtimecard_C)
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "FST_C", fs_FSTtimecard_C)
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTtimecard_C))

            ' CheckState is 0 for Unchecked, 1 for Checked and 2 for Indeterminate, and True
            ' converts to -1. So Checked gives 1 × -1 = -1 and the stored text is "-1", while
            ' Unchecked stores "0". This matches CStr(CInt(False)), which the restore path writes
            ' for the same key.
            ll_bkp_count_exist = ChkSkipTeEval.CheckState * True
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "SKIP_EVAL", CStr(ll_bkp_count_exist))

            ll_bkp_count_exist = chkAutoPost.CheckState * True
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "AUTOPOST", CStr(ll_bkp_count_exist))

            ' A value containing a colon is treated as an h:mm time and converted to decimal hours
            ' by gf_ConvertTimeInToDecimal, with 8 passed as the second argument. Any other text
            ' is stored exactly as typed, after trimming.
            If txtTETime.Text.Contains(":") Then
                ls_TempHour = CStr(gf_ConvertTimeInToDecimal(txtTETime.Text.Trim, 8))
                ' A conversion result of zero is replaced by a quarter hour, and the box is reset
                ' to 0:15 so the screen matches what is stored. The value is built with
                ' DecimalSeperator, so it reads 0.25 when that separator is a period and 0,25 when
                ' it is a comma.
                If CDbl(ls_TempHour) = 0 Then
                    ls_TempHour = "0" & DecimalSeperator & "25"
                    txtTETime.Text = "0:15"
                End If
                ll_Ret = ff_WriteSettings("FRMTIMECARD", "TIMEINCR", ls_TempHour & "")
            Else
                ' The non-colon path does no parsing at all. Text such as 0.5 is stored as "0.5",
                ' and an empty box stores an empty TIMEINCR.
                ll_Ret = ff_WriteSettings("FRMTIMECARD", "TIMEINCR", Trim(txtTETime.Text) & "")
            End If
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "ELDATELIMIT", Trim(txtELDateLimit.Text) & "")
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "ELDATELIMITFORWARD", Trim(txtELDateLimitFro.Text) & "")
            ' CInt of the CheckState gives "0", "1" or "2". Keys written this way use 1 for
            ' checked, unlike the keys built with CheckState multiplied by True, which use -1.
            ' Code reading a key must expect the encoding its writer uses.
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "B_HOURS_ONLY", CInt(chkbho.CheckState).ToString)
            ' A blank decimal-places box is first filled with the current culture's
            ' CurrencyDecimalDigits, for example 2 under en-US. The box and the stored
            ' DECIMAL_PLACES therefore never end up empty from this path.
            If cmdDecimal.Text.Trim = "" Then
                cmdDecimal.Text = Convert.ToString(CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalDigits)
            End If
            ll_Ret = ff_WriteSettings("MISC", "DECIMAL_PLACES", cmdDecimal.Text.Trim)
            ' gp_SetDecFormat runs only after DECIMAL_PLACES has been written and the box filled
            ' in. Moving it above those two steps would make it run before the new value is in
            ' place.
            Call gp_SetDecFormat()

            ' The filter choice is stored as the combo's display text, the same kind of text the
            ' restore path writes as "Both Grids and Dropdowns".
            ll_Ret = ff_WriteSettings("MISC", "APPLY_FILTERS", CStr((cmdFilter.Text).ToString))

            ' From here the options use three encodings. CInt(CheckState) gives "0"/"1"/"2",
            ' CStr(Checked) gives "True"/"False", and CheckState multiplied by True gives
            ' "0"/"-1". The restore defaults for AUTO_COMPLETED, REVERSE_WUD, USEMEMO2 and
            ' BILLINGTHROUGH use the same style as the saves below.
            ll_Ret = ff_WriteSettings("FRMBILLREV", "AUTO_COMPLETED", CInt(chkAutoComplete.CheckState).ToString)
            ll_Ret = ff_WriteSettings("FRMINVREV", "REVERSE_WUD", CInt(WUDReverseCheckBox.CheckState).ToString)
            ll_Ret = ff_WriteSettings("FRMBILLREV", "USEMEMO2", CStr(ToMemo2CheckBox.Checked))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "BILLINGTHROUGH", CStr(chkBillingThrough.Checked))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "AUTOAPPLYRETAINER", CStr(chkAutoApplyRetainer.Checked))
            ll_Ret = ff_WriteSettings("FRMTIMECARDMEMO", "MEMOONJOURNAL", CStr(chkMemoOnJournal.Checked))
            ll_Ret = ff_WriteSettings("FRMTIMECARDMEMO", "MEMOONINVOICES", CStr(chkMemoOnInvoice.Checked))
            ll_Ret = ff_WriteSettings("FRMBILLREV", "CONTRACT_AMOUNT_TAX", CInt(chkContractAmounttax.CheckState).ToString) '1 is excluding tax and 2 is included tax contract amount.
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "IGNORE_OT", CInt(chkIgnoreOT.CheckState).ToString) 'Jan07 Phase I: Ignore Over Time instead of applying OTR to the multiplied billing rate
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "USE_OTRATES_FOR_CTIME", CInt(chkOTRates.CheckState).ToString) 'Jan07 Phase I: Use OT Rate for Client Relations Credit Time, 
            'instead of using the employee billing rate fot CTE entries. by deault, it will be" disabled  
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "ALLOW_NEGATIVE_ENTRY", CInt(chkAllowNegativeTE.CheckState).ToString) 'by default, negative entry value won't be allowed in Time/Expense
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "ALLOW_ZEROHOUR_ENTRY", CInt(chkAllowZeroTE.CheckState).ToString) 'by default, zero hour value will be allowed in Time Entry

            ll_Ret = ff_WriteSettings("MISC", "HIDE_NO_CHARGE_TIMEENTRIES", CInt(chkHNCEI.CheckState).ToString) 'IRIS BQ-215

            ll_Ret = ff_WriteSettings("MISC", "HIDE_NO_CHARGE_EXPENTRIES", CInt(chkHNCEI2.CheckState).ToString) 'IRIS BQ-215

            'IRIS BQ-215
            If Not cmbDefaultACVAC.SelectedRow Is Nothing Then
                ' On the save path the combos are not given GEN: text first. Whatever row the user
                ' left selected is written, and a combo with no selection leaves both its stored
                ' ACTIVITY key and its global unchanged.
                ll_Ret = ff_WriteSettings("ACTIVITY", "VAC", cmbDefaultACVAC.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENVAC = cmbDefaultACVAC.SelectedRow.Cells("ActivityID").Value & ""
            End If

            If Not cmbDefaultACSICK.SelectedRow Is Nothing Then
                ll_Ret = ff_WriteSettings("ACTIVITY", "SICK", cmbDefaultACSICK.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENSICK = cmbDefaultACSICK.SelectedRow.Cells("ActivityID").Value & ""
            End If

            If Not cmbDefaultACHOL.SelectedRow Is Nothing Then
                ll_Ret = ff_WriteSettings("ACTIVITY", "HOL", cmbDefaultACHOL.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENHOL = cmbDefaultACHOL.SelectedRow.Cells("ActivityID").Value & ""
            End If

            If Not cmbDefaultACCOMP.SelectedRow Is Nothing Then
                ll_Ret = ff_WriteSettings("ACTIVITY", "COMP", cmbDefaultACCOMP.SelectedRow.Cells("ActivityID").Value & "")
                gs_DefaultGENCOMP = cmbDefaultACCOMP.SelectedRow.Cells("ActivityID").Value & ""
            End If

            ' The forward and backward time-entry date limits are stored as trimmed text without a
            ' numeric check. An empty box stores an empty value rather than the 365 the restore
            ' path uses.
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TEDATELIMITFORWARD", Trim(txtTEDateLimitFro.Text) & "")

            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TEDATELIMIT", Trim(txtTEDateLimit.Text) & "")

            ' SSTIMEINCR has no counterpart among the restore defaults, so a restore leaves its
            ' stored value as it was.
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "SSTIMEINCR", Trim(txtSSTimeIncr.Text) & "")
            ' Auto-post for the expense log, the three time-entry tax-hide flags and the
            ' hide-location flag all use the CheckState multiplied by True encoding, so each is
            ' stored as "-1" when checked and "0" when not.
            ll_bkp_count_exist = chkAutoPostEL.CheckState * True

            ll_Ret = ff_WriteSettings("FRMEXPLOG", "AUTOPOST", CStr(ll_bkp_count_exist))
            ll_bkp_count_exist = chkTETax1.CheckState * True
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TAX1HIDE", CStr(ll_bkp_count_exist))
            ll_bkp_count_exist = chkTETax2.CheckState * True
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TAX2HIDE", CStr(ll_bkp_count_exist))
            ll_bkp_count_exist = chkTETax3.CheckState * True
            ll_Ret = ff_WriteSettings("FRMTIMECARD", "TAX3HIDE", CStr(ll_bkp_count_exist))
            ll_bkp_count_exist = ChkHideLocation.CheckState * True
            ll_Ret = ff_WriteSettings("OTHER2", "HIDEDBLOC", CStr(ll_bkp_count_exist))
            'JUly 20, 2004
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                ' Both branches of the registry test produce the same status text: empty when the
                ' location is hidden, otherwise company, database folder and user ID. The string
                ' gf_GetRegSetting returns only decides which of the two near-identical
                ' assignments runs.
                If ChkHideLocation.Checked = True Then
                    frmMain.DefInstance.sbFrmMain.Items.Item(1).Text = ""
                Else
                    ' The second status bar item reads company name, then " -- ", then the
                    ' database folder, then the user ID in parentheses, for example Co -- C:\Db
                    ' (u1). Trim(gs_CoName) returns an empty string when gs_CoName is Nothing.
                    frmMain.DefInstance.sbFrmMain.Items.Item(1).Text = Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"

                End If
            Else
                If ChkHideLocation.Checked = True Then
                    frmMain.DefInstance.sbFrmMain.Items.Item(1).Text = ""
                Else
                    ' This branch calls gs_CoName.Trim as a method. Unlike the Trim function in
                    ' the other branch, it throws a NullReferenceException if gs_CoName is
                    ' Nothing.
                    frmMain.DefInstance.sbFrmMain.Items.Item(1).Text = gs_CoName.Trim & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
                End If
            End If
            ' The expense log's three tax-hide flags mirror the time-entry ones above and use the
            ' same "-1"/"0" encoding.
            ll_bkp_count_exist = chkELTax1.CheckState * True
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "TAX1HIDE", CStr(ll_bkp_count_exist))
            ll_bkp_count_exist = chkELTax2.CheckState * True
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "TAX2HIDE", CStr(ll_bkp_count_exist))
            ll_bkp_count_exist = chkELTax3.CheckState * True
            ll_Ret = ff_WriteSettings("FRMEXPLOG", "TAX3HIDE", CStr(ll_bkp_count_exist))
            ' The three tax amounts are written unconditionally, so clearing a box stores an empty
            ' value. Compare the interest and date keys further down, which are skipped when
            ' blank.
            ls_temp = Trim(txtTax1Amt.Text) & ""
            ll_Ret = ff_WriteSettings("TAXES", "TAX1AMT", ls_temp)
            ls_temp = Trim(txtTax2Amt.Text) & ""
            ll_Ret = ff_WriteSettings("TAXES", "TAX2AMT", ls_temp)
            ls_temp = Trim(txtTax3Amt.Text) & ""
            ll_Ret = ff_WriteSettings("TAXES", "TAX3AMT", ls_temp)
            ' WEEKBEGINDAY is written only when the combo has text, so an empty combo keeps the
            ' previously stored day.
            ls_temp = Trim(cmbWeekBeginDay.Text) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("WEEK", "WEEKBEGINDAY", ls_temp)
            End If
            ' Each reminder option button is stored as "True" or "False". Each of the EXIT, DAILY,
            ' WEEKLY, MONTHLY and NEVER keys gets its own value, so code reading them has to find
            ' the one that is True.
            ls_temp = CStr((optExit.Checked))
            ll_Ret = ff_WriteSettings("REMINDER", "EXIT", ls_temp)
            ls_temp = CStr((optDaily.Checked))
            ll_Ret = ff_WriteSettings("REMINDER", "DAILY", ls_temp)
            ls_temp = CStr((optWeekly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER", "WEEKLY", ls_temp)
            ls_temp = CStr((optMonthly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER", "MONTHLY", ls_temp)

            ls_temp = CStr((optNever.Checked))
            ll_Ret = ff_WriteSettings("REMINDER", "NEVER", ls_temp)
            ' The weekday and day-of-month choices are written only when non-empty, so they keep
            ' their last stored value while the matching schedule is not in use.
            ls_temp = CStr((cmbWeeklyOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER", "WEEKLYON", ls_temp)
            End If
            ls_temp = CStr((cmbDayOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER", "DAYON", ls_temp)
            End If

            'QB Reminder section
            ls_temp = CStr((optQBExit.Checked))
            ' The REMINDERQB group follows the same pattern as REMINDER but adds a STARTUP key.
            ' Its weekday and day keys are likewise written only when their combos have text.
            ll_Ret = ff_WriteSettings("REMINDERQB", "EXIT", ls_temp)
            ls_temp = CStr((optQBStartup.Checked))
            ll_Ret = ff_WriteSettings("REMINDERQB", "STARTUP", ls_temp)
            ls_temp = CStr((optQBDaily.Checked))
            ll_Ret = ff_WriteSettings("REMINDERQB", "DAILY", ls_temp)
            ls_temp = CStr((optQBWeekly.Checked))
            ll_Ret = ff_WriteSettings("REMINDERQB", "WEEKLY", ls_temp)
            ls_temp = CStr((optQBMonthly.Checked))
            ll_Ret = ff_WriteSettings("REMINDERQB", "MONTHLY", ls_temp)
            ls_temp = CStr((optQBNever.Checked))
            ll_Ret = ff_WriteSettings("REMINDERQB", "NEVER", ls_temp)
            ls_temp = CStr((cmbQBWeeklyOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDERQB", "WEEKLYON", ls_temp)
            End If
            ls_temp = CStr((cmbQBDayOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDERQB", "DAYON", ls_temp)
            End If

            'SBA 
            ls_temp = CStr((optSBAExit.Checked))
            ' The REMINDER_SBA group repeats the REMINDERQB layout, including STARTUP and the
            ' skip-when-blank rule for WEEKLYON and DAYON.
            ll_Ret = ff_WriteSettings("REMINDER_SBA", "EXIT", ls_temp)
            ls_temp = CStr((optSBAStartup.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_SBA", "STARTUP", ls_temp)
            ls_temp = CStr((optSBADaily.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_SBA", "DAILY", ls_temp)
            ls_temp = CStr((optSBAWeekly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_SBA", "WEEKLY", ls_temp)
            ls_temp = CStr((optSBAMonthly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_SBA", "MONTHLY", ls_temp)
            ls_temp = CStr((optSBANever.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_SBA", "NEVER", ls_temp)
            ls_temp = CStr((cmbSBAWeeklyOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER_SBA", "WEEKLYON", ls_temp)
            End If
            ls_temp = CStr((cmbSBADayOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER_SBA", "DAYON", ls_temp)
            End If
            'end of SBA section 


            'PT Reminder section
            ls_temp = CStr((optPTExit.Checked))
            ' The REMINDER_PT group repeats the same layout and rules with its own option buttons
            ' and combos.
            ll_Ret = ff_WriteSettings("REMINDER_PT", "EXIT", ls_temp)
            ls_temp = CStr((optPTStartup.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_PT", "STARTUP", ls_temp)
            ls_temp = CStr((optPTDaily.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_PT", "DAILY", ls_temp)
            ls_temp = CStr((optPTWeekly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_PT", "WEEKLY", ls_temp)
            ls_temp = CStr((optPTMonthly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_PT", "MONTHLY", ls_temp)
            ls_temp = CStr((optPTNever.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_PT", "NEVER", ls_temp)
            ls_temp = CStr((cmbPTWeeklyOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER_PT", "WEEKLYON", ls_temp)
            End If
            ls_temp = CStr((cmbPTDayOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER_PT", "DAYON", ls_temp)
            End If
            'end of PT section

            'MYOB Reminder section
            ls_temp = CStr((optMYOBExit.Checked))
            ' The REMINDER_MYOB group repeats the same layout and rules with its own option
            ' buttons and combos.
            ll_Ret = ff_WriteSettings("REMINDER_MYOB", "EXIT", ls_temp)
            ls_temp = CStr((optMYOBStartup.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_MYOB", "STARTUP", ls_temp)
            ls_temp = CStr((optMYOBDaily.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_MYOB", "DAILY", ls_temp)
            ls_temp = CStr((optMYOBWeekly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_MYOB", "WEEKLY", ls_temp)
            ls_temp = CStr((optMYOBMonthly.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_MYOB", "MONTHLY", ls_temp)
            ls_temp = CStr((optMYOBNever.Checked))
            ll_Ret = ff_WriteSettings("REMINDER_MYOB", "NEVER", ls_temp)
            ls_temp = CStr((cmbMYOBWeeklyOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER_MYOB", "WEEKLYON", ls_temp)
            End If
            ls_temp = CStr((cmbMYOBDayOn.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REMINDER_MYOB", "DAYON", ls_temp)
            End If
            'end of MYOB section

            ls_temp = Trim(txtMSTCeiling.Text) & "" 'Mar 20, 2009
            ' Both ceiling values are written every time, trimmed. A blank box replaces the stored
            ' value with an empty string.
            ll_Ret = ff_WriteSettings("TAXES", "MSTCEILING", ls_temp)

            ls_temp = Trim(txtMETCeiling.Text) & "" 'Mar 20, 2009
            ll_Ret = ff_WriteSettings("TAXES", "METCEILING", ls_temp)

            ' The interest rate and days are stored untrimmed and only when the box is non-empty.
            ' A blank box therefore keeps the old value, while the restore path sets both to "".
            ls_temp = CStr((txtIR.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("INTEREST", "RATE", ls_temp)
            End If
            ls_temp = CStr((txtIRDays.Text)) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("INTEREST", "DAYS", ls_temp)
            End If
            ls_temp = cmbWeekBeginDay.Text & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("WEEK", "WEEKBEGINDAY", ls_temp)
            End If
            ' The fiscal-year dates are stored as the date controls' Text, in whatever format they
            ' display. Each is skipped when that text is empty.
            ls_temp = ssDateFYBegin.Text & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("DATE", "FYBEGIN", ls_temp)
            End If
            ls_temp = ssDateFYEnd.Text & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("DATE", "FYEND", ls_temp)
            End If
            ' FIXEDINV is the only report template key skipped when blank. Every other template
            ' key below is written even when empty, so clearing those boxes clears the stored
            ' value.
            ls_temp = Trim(txtDIFix.Text) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("REPORTS", "FIXEDINV", ls_temp)
            End If
            ls_temp = Trim(txtDIHr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HOURLYINV", ls_temp)
            ls_temp = Trim(txtDIHNTE.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HNTEINV", ls_temp)
            ls_temp = Trim(txtDIMrk.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "MARKETINGINV", ls_temp)
            ls_temp = Trim(txtDIOH.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "OVERHEADINV", ls_temp)
            ls_temp = Trim(txtDIPr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "PERCENTAGEINV", ls_temp)
            ls_temp = Trim(txtDIRe.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RECURRINGINV", ls_temp)
            ls_temp = Trim(txtDIRNTE.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RNTEINV", ls_temp)
            ls_temp = Trim(txtDIMan.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "MANUALINV", ls_temp)
            ls_temp = Trim(txtDIJoint.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "JOINTINV", ls_temp)
            ls_temp = Trim(txtDSFix.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "FIXEDST", ls_temp)
            ls_temp = Trim(txtDSHr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HOURLYST", ls_temp)
            ls_temp = Trim(txtDSHNTE.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "HNTEST", ls_temp)
            ls_temp = Trim(txtDSMrk.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "MARKETINGST", ls_temp)
            ls_temp = Trim(txtDSOH.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "OVERHEADST", ls_temp)
            ls_temp = Trim(txtDSPr.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "PERCENTAGEST", ls_temp)
            ls_temp = Trim(txtDSRe.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RECURRINGST", ls_temp)

            ls_temp = Trim(txtDSRNTE.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RNTEST", ls_temp)

            ls_temp = Trim(txtDSMan.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "MANUALST", ls_temp)
            ls_temp = Trim(txtDSRetainer.Text) & ""
            ll_Ret = ff_WriteSettings("REPORTS", "RETAINERINVOICE", ls_temp)
            ' The backup folder is replaced only by non-blank text. The log folder on the next
            ' lines is always replaced, even by an empty string.
            ls_temp = Trim(txtLocbackupdir.Text) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("MISC", "BACKUPDIR_LOC", ls_temp)
            End If
            ls_temp = txtLogLocation.Text.Trim()
            ll_Ret = ff_WriteSettings("MISC", "LOGDIR_LOCATION", ls_temp)
            ' AUTO_RUNS is stored only when the trimmed box text is non-empty. gs_AutoRuns,
            ' however, takes the raw box text every time, so with a blank box the global becomes
            ' empty while the stored value stays as it was.
            ls_temp = Trim(txtAutoRuns.Text) & ""
            If ls_temp <> "" Then
                ll_Ret = ff_WriteSettings("MISC", "AUTO_RUNS", ls_temp)
            End If

            gs_AutoRuns = txtAutoRuns.Text

            ' LOG_EVENTS is stored as CStr of the CheckState, which gives "0", "1" or "2".
            ' gb_LogEvents comes from CBool of that same text, so "0" gives False and both "1" and
            ' "2" give True.
            ll_Ret = ff_WriteSettings("MISC", "LOG_EVENTS", CStr(chkLogEvents.CheckState))
            gb_LogEvents = CBool(CStr(chkLogEvents.CheckState))
            ' AUTO_PROJECTID stores "0", "1" or "2", but gi_AutoProjectID becomes 1 only for
            ' Checked. An indeterminate box is therefore stored as "2" while the global is 0.
            ll_Ret = ff_WriteSettings("", "AUTO_PROJECTID", CStr(chkAutoProjectID.CheckState))
            If chkAutoProjectID.CheckState = CheckState.Checked Then
                gi_AutoProjectID = 1
            Else
                gi_AutoProjectID = 0
            End If
            ' The last project ID is stored untrimmed, and the same text goes into
            ' gs_LastProjectID. This is the value the restore path later writes back unchanged.
            ll_Ret = ff_WriteSettings("", "LAST_PROJECTID", txtLastProjectID.Text)
            gs_LastProjectID = txtLastProjectID.Text

            ' The memo font name and size are stored as the combos' text and copied into
            ' gs_MemoFont and gs_MemoFontSize, so open forms can use them without rereading.
            ll_Ret = ff_WriteSettings("", "MEMO_FONT", cmbFontList.Text)
            gs_MemoFont = cmbFontList.Text
            ll_Ret = ff_WriteSettings("", "MEMO_FONT_SIZE", cmbFontSize.Text)
            gs_MemoFontSize = cmbFontSize.Text

            ' ALLOW_QB_DELETE is stored as the CheckState number, and gi_AllowQBDelete is set to 1
            ' only when the box is Checked.
            ll_Ret = ff_WriteSettings("", "ALLOW_QB_DELETE", CStr(chkQBDelete.CheckState))

            If chkQBDelete.CheckState = CheckState.Checked Then
                gi_AllowQBDelete = 1
            Else
                gi_AllowQBDelete = 0
            End If

            ll_Ret = ff_WriteSettings("", "ALLOW_CHANGE_MEMO_FONT", CStr(chkMemoFont.CheckState))

            ' gi_AllowFontChange is the inverse of the box. Checked stores "1" in
            ' ALLOW_CHANGE_MEMO_FONT but sets the global to 0, and Unchecked stores "0" and sets
            ' it to 1. Code that reads the setting and code that reads the global must account for
            ' this.
            If chkMemoFont.CheckState = CheckState.Checked Then
                gi_AllowFontChange = 0
            Else
                gi_AllowFontChange = 1
            End If

            ' The PayPal display flag follows the same pattern as ALLOW_QB_DELETE. The stored
            ' value is the CheckState number, and the global is 1 only when Checked.
            ll_Ret = ff_WriteSettings("", "SHOW_PAYPAL_ON_INVOICES", CStr(chkShowPayPalOnInvoices.CheckState))
            If chkShowPayPalOnInvoices.CheckState = CheckState.Checked Then
                gi_ShowPayPalOnInvoices = 1
            Else
                gi_ShowPayPalOnInvoices = 0
            End If
            ll_Ret = ff_WriteSettings("", "PAYPAL_WEBSITE_LINK", txtPayPalWebLink.Text)
            gs_PayPalWebLink = txtPayPalWebLink.Text
            ll_Ret = ff_WriteSettings("", "PAYPAL_ACCOUNT_EMAIL", txtPayPalAccountEmail.Text)
            gs_PayPalAccountEmail = txtPayPalAccountEmail.Text
            ' The currency combo's Value, not its Text, is stored and copied into
            ' gs_PayPalCurrencyType. The restore default for this key is "US".
            ll_Ret = ff_WriteSettings("", "PAYPAL_CURRENCY_TYPE", CStr(cmbPayPalCurrency.Value))
            gs_PayPalCurrencyType = CStr(cmbPayPalCurrency.Value)

            ' The card-payment block repeats the PayPal pattern. The show flag is stored as a
            ' CheckState number with a 1/0 global, and the link, account ID, email and currency
            ' are copied from the boxes.
            ll_Ret = ff_WriteSettings("", "SHOW_CC_ON_INVOICES", CStr(chkShowCCOnInvoices.CheckState))
            If chkShowCCOnInvoices.CheckState = CheckState.Checked Then
                gi_ShowCCOnInvoices = 1
            Else
                gi_ShowCCOnInvoices = 0
            End If
            ll_Ret = ff_WriteSettings("", "CC_WEBSITE_LINK", txtCCWebLink.Text)
            gs_CCWebLink = txtCCWebLink.Text
            ll_Ret = ff_WriteSettings("", "CC_ACCOUNT_ID", txtCCAccountID.Text)
            gs_CCAccountID = txtCCAccountID.Text

            ' The stored CC_ACCOUNT_PWD is the result of DoEncrypt on the box text, while
            ' gs_CCAccountPWD keeps the text as typed. The setting and the global therefore hold
            ' different forms of the same entry.
            ll_Ret = ff_WriteSettings("", "CC_ACCOUNT_PWD", DoEncrypt(txtCCAccountPwd.Text))
            gs_CCAccountPWD = txtCCAccountPwd.Text

            ll_Ret = ff_WriteSettings("", "CC_ACCOUNT_EMAIL", txtCCAccountEmail.Text)
            gs_CCAccountEmail = txtCCAccountEmail.Text
            ll_Ret = ff_WriteSettings("", "CC_CURRENCY_TYPE", CStr(cmbCCCurrency.Value))
            gs_CCCurrencyType = CStr(cmbCCCurrency.Value)
        End If
    End Sub

End Class
