' Logs one timer-based time entry and keeps the project's running labor totals in step with it.
' The code reads the employee, project, activity, rates and taxes from the form, enforces the
' zero-hour rule and loads the Project table. Unless the project is exempt, it checks the
' remaining contract room; when the billable amount would exceed that room, the hours are split
' into a billable part and a non-billable remainder. The project totals are recomputed and written
' back with UPDATE statements. A loop then saves one TimeEntry row per part through f_daTimeEntry,
' logs each save and clears the form, while any error goes to a handler that disposes the data
' objects and reports through gp_ErrHandler.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports C1.Win.C1Spell
Imports Microsoft.Win32
Imports System.Math
Imports DAO
Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form
#Region " FORM CODE "


    ''' <summary>
    ''' Expects f_dsTimeEntry and f_daTimeEntry to already hold the TimeEntry table and its adapter,
    ''' and opens cnGlobal itself through gp_cnGlobal(True). fs_CurrProjectConType is reused as a
    ''' cache and is queried only while it is Nothing.
    ''' </summary>
    Private Sub fp_LogTime()
        '**********************************************************************************
        '   Name:   fp_LogTime
        '   Abstract:   Add a new row to the time entry table.
        '***********************************************************************************
        On Error GoTo ErrHandler
        Dim ls_Emp As String
        Dim ls_Proj As String
        Dim ls_AC As String
        Dim ls_Tax1 As String
        Dim ls_Tax2, ls_sBR, ls_CR As String
        Dim ls_Tax3 As String
        Dim ds As DataSet
        Dim dad As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim dNewRow As System.Data.DataRow
        Dim lr_Row() As DataRow
        Dim lr_Proj() As DataRow
        Dim ls_curr As String
        Dim ls_CTD As String

        Dim ls_CTDWEX As String
        Dim ls_CTDWOEX As String
        Dim ls_CTDE As String
        Dim ls_LBEX As String
        Dim ls_PC As String
        Dim ls_Extra As String
        Dim ls_LCT As String
        Dim ll_Space As Short
        Dim ls_sql As String
        Dim ls_UpdateSql As String
        Dim ls_Msg As String
        Dim ls_ErrMsg As String
        Dim ls_Sub As String
        Dim ls_Min As Object

        Dim ls_Sql1 As String
        Dim ls_Temp As String
        Dim ls_NonReimb As String
        Dim ls_SkipEval As String

        Dim ls_AutoPost As String

        Dim ld_Hours As Object

        Dim ll_HoursUnroundTemp As Double
        Dim ld_ExtraHours As Double
        Dim ld_SplitHours As Double
        Dim ll_BillAmt As Double
        Dim ll_SelectCount As Short
        Dim ll_CostAmt As Double
        Dim lb_OT As Boolean

        ls_Emp = Trim(cmbEmp.Text) & ""
        ls_Proj = Trim(cmbProj.Text) & ""
        ls_AC = Trim(cmbAC.Text) & ""
        ls_sBR = Trim(mskBR.Text) & ""
        ls_CR = Trim(mskCR.Text) & ""
        If ls_sBR = "0.00" Then ls_sBR = ""
        If ls_CR = "0.00" Then ls_CR = ""
        ' Blank tax fields become "0" so the tax factor 1 + (Tax1 + Tax2 + Tax3) / 100 can always
        ' be computed with CDbl.
        ls_Tax1 = Trim(mskTax1.Text) & ""
        If ls_Tax1 = "" Then ls_Tax1 = "0"
        ls_Tax2 = Trim(mskTax2.Text) & ""
        If ls_Tax2 = "" Then ls_Tax2 = "0"
        ls_Tax3 = Trim(mskTax3.Text) & ""
        If ls_Tax3 = "" Then ls_Tax3 = "0"
        ' Blank rates are set to "0" on the form so the CDbl sums further down do not fail.
        If Trim(mskBR.Text) = "" Then mskBR.Text = "0"
        If Trim(mskCR.Text) = "" Then mskCR.Text = "0"

        ' All three selections are required, and the method returns before any database work is
        ' done.
        If ls_Emp = "" Or ls_Proj = "" Or ls_AC = "" Then
            ls_Msg = "" & gs_Employee_CusLabels(0) & ", " & gs_Project_CusLabels(0) & ", " & gs_ActivityCode_CusLabels(0) & ", Bill Rate and Cost Rate " & vbCrLf & "must be entered before a Time entry can be logged."
            MessageBox.Show(ls_Msg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Non-numeric text makes CDbl raise an error, which goes to ErrHandler; an empty box
        ' counts as zero hours.
        If txtTime.Text.Trim = "" Then
            ls_LCT = 0
        Else
            ls_LCT = CDbl(txtTime.Text.Trim)
        End If

        ' Zero hours are saved as "0.00" only when fb_ALLOW_ZERO_TIME_ENTRY is set; otherwise the
        ' user is told and nothing is written.
        If ls_LCT = 0 Then
            ls_LCT = "0.00"
            If Not fb_ALLOW_ZERO_TIME_ENTRY Then
                MessageBox.Show("You cannot record a " & gs_TimeEntry_CusLabels(0) & " with Zero (0) hour.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        ' ld_Hours may later shrink to the billable part of a split, and on a second save it is
        ' replaced by the remainder.
        ld_Hours = CDbl(ls_LCT)

        ds = New DataSet

        Call gp_cnGlobal(True)

        ls_sql = "SELECT Project.* FROM Project;"


        dad = New OleDbDataAdapter(ls_sql, cnGlobal)
        cb = New OleDbCommandBuilder(dad)
        dad.Fill(ds, "Proj")
        ' Single quotes are doubled so that a project ID containing an apostrophe still matches
        ' inside the DataTable.Select filter.
        lr_Proj = ds.Tables("Proj").Select("ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "'")

        'Get the PreventTEEL flag
        If lr_Proj.Length > 0 Then
            ' A null PreventTEEL counts as False. If the project is not found, fbPreventTEvals
            ' keeps whatever value it already had.
            If Not IsDBNull(lr_Proj(0)("PreventTEEL")) Then
                fbPreventTEvals = CBool(lr_Proj(0)("PreventTEEL"))
            Else
                fbPreventTEvals = False
            End If
        End If
        lr_Proj = Nothing

        If fs_CurrProjectConType Is Nothing Then
            fs_CurrProjectConType = gf_ExecuteQueryScalar("SELECT ProjectConType FROM Project WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "';", cnGlobal)
        End If

        'Will not check TEEL for hourly, overhead, marketing or recurring projects
        If Not fbPreventTEvals And UCase(fs_CurrProjectConType) <> "HOURLY" And UCase(fs_CurrProjectConType) <> "MARKETING" And UCase(fs_CurrProjectConType) <> "OVERHEAD" And UCase(fs_CurrProjectConType) <> "RECURRING" And UCase(fs_CurrProjectConType) <> "RECURRING + EXPENSE" Then

            lr_Row = ds.Tables("Proj").Select("ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "'")
            If lr_Row.Length > 0 Then
                ld_ExtraHours = 0

                ' Each stored total is read as text, and a null becomes "0" so the later CDbl
                ' calls succeed.
                ls_CTD = lr_Row(0).Item("ProjectConAmt") & ""
                If ls_CTD = "" Then ls_CTD = "0"

                ls_CTDWEX = lr_Row(0).Item("calc_TotLaborCostWOExtra") & ""
                If ls_CTDWEX = "" Then ls_CTDWEX = "0"

                ls_CTDE = lr_Row(0).Item("calc_TotLaborCostExtra") & ""
                If ls_CTDE = "" Then ls_CTDE = "0"

                ls_curr = lr_Row(0).Item("calc_TotalLaborCostAmt") & ""
                If ls_curr = "" Then ls_curr = "0"

                ls_PC = lr_Row(0).Item("ProjectCost") & ""
                If ls_PC = "" Then ls_PC = "0"

                ls_CTDWOEX = lr_Row(0).Item("calc_TotalLaborBillAmtWOExtra") & ""
                If ls_CTDWOEX = "" Then ls_CTDWOEX = "0"

                ls_LBEX = lr_Row(0).Item("calc_TotalExtraLaborBillAmt") & ""
                If ls_LBEX = "" Then ls_LBEX = "0"

                ls_Extra = lr_Row(0).Item("calc_TotalLaborBillAmt") & ""
                If ls_Extra = "" Then ls_Extra = "0"

                ls_Sub = lr_Row(0).Item("calc_TotalAmtBillable") & ""
                If ls_Sub = "" Then ls_Sub = "0"

                ls_NonReimb = lr_Row(0).Item("calc_TotNonReimbExpCost") & ""
                If ls_NonReimb = "" Then ls_NonReimb = "0"

                ' Remaining contract room in money: contract amount minus labor billed outside
                ' extra work minus non-reimbursable expense cost. Example: 1000 - (800 + 50) =
                ' 150.
                ll_HoursUnroundTemp = CDbl(ls_CTD) - (CDbl(ls_CTDWOEX) + CDbl(ls_NonReimb))
                If Not IsDBNull(lr_Row(0).Item("SkipTEEval")) Then
                    ls_Sql1 = lr_Row(0).Item("SkipTEEval")
                Else
                    ls_Sql1 = "0"

                End If

                ' The contract check runs only when both the SKIP_EVAL registry setting and the
                ' project's SkipTEEval are "0"; a missing registry value counts as "0".
                ls_SkipEval = GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "SKIP_EVAL")
                If ls_SkipEval = "" Then ls_SkipEval = "0"

                If ls_SkipEval = "0" And ls_Sql1 = "0" Then

                    ' Logging is blocked only when the room is used up, the work is not marked
                    ' extra, and fb_StopatLimit is set.
                    If ll_HoursUnroundTemp <= 0 And chkExtra.CheckState = CheckState.Unchecked Then
                        If fb_StopatLimit Then
                            MsgBox("You can not record time for this " & gs_Project_CusLabels(0) & " because it" & vbCrLf & "has exceeded the contract amount.", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                    End If
                End If
                ' Billable amount = hours × bill rate × tax factor. Example: 4 h × 50 × (1 + (5 +
                ' 3 + 0) / 100) = 216; cost = 4 h × cost rate.
                If chkExtra.CheckState = CheckState.Unchecked And chkBill.CheckState = CheckState.Checked Then
                    ll_BillAmt = CDbl(ld_Hours) * CDbl(mskBR.Text) * (1 + (CDbl(ls_Tax1) + CDbl(ls_Tax2) + CDbl(ls_Tax3)) / 100)
                    ll_CostAmt = CDbl(ld_Hours) * CDbl(mskCR.Text)

                    If ls_SkipEval = "0" And ls_Sql1 = "0" Then
                        'OK, now let's do our check.
                        If ll_BillAmt > ll_HoursUnroundTemp And ll_HoursUnroundTemp > 0 Then
                            MsgBox("You have exceeded this " & gs_Project_CusLabels(0) & "'s contract amount. Your" & vbCrLf & _
                                    "time entry will be split into two separate entries in order to fit" & vbCrLf & _
                                    "within the contract amount. The first entry will be billable, the" & vbCrLf & _
                                    "second entry will be non-billable. You can modify your new entries" & vbCrLf & _
                                    "in the Sheet View screen.", MsgBoxStyle.Exclamation, "Warning")
                            ' Billable hours are the room divided by the taxed hourly rate.
                            ' Example: 150 / (50 × 1.08) ≈ 2.78 h billable, leaving ≈ 1.22 h of a
                            ' 4 h entry. A zero bill rate never gets here, because the bill amount
                            ' would be 0 and could not exceed the room.
                            ld_SplitHours = ll_HoursUnroundTemp / (CDbl(mskBR.Text) * CDbl(1 + (CDbl(ls_Tax1) + CDbl(ls_Tax2) + CDbl(ls_Tax3)) / 100))
                            ld_ExtraHours = CDbl(ld_Hours) - ld_SplitHours
                            ld_Hours = ld_SplitHours
                        End If
                    End If

                    ' With no room left and logging not blocked, the entry is saved as
                    ' non-billable.
                    If ll_HoursUnroundTemp <= 0 Then
                        chkBill.CheckState = CheckState.Unchecked
                    End If
                Else
                    ' Extra-work or non-billable entries always add cost, and they add a bill
                    ' amount only when the Bill box is checked.
                    ll_CostAmt = CDbl(ld_Hours) * CDbl(mskCR.Text)
                    If chkBill.CheckState = CheckState.Checked Then
                        ll_BillAmt = CDbl(ld_Hours) * CDbl(mskBR.Text) * (1 + (CDbl(ls_Tax1) + CDbl(ls_Tax2) + CDbl(ls_Tax3)) / 100)
                    Else
                        ll_BillAmt = 0
                    End If
                End If

                ' Split path, run in two passes. Pass 0 adds the billable part's cost and bill to
                ' the non-extra totals. Pass 1 adds only the remainder's cost, because that entry
                ' is saved non-billable. Each pass writes its own UPDATE.
                If ld_ExtraHours > 0 And chkBill.CheckState = CheckState.Checked Then
                    For ll_SelectCount = 0 To 1

                        Select Case ll_SelectCount
                            Case 0
                                ll_BillAmt = CDbl(ld_Hours) * CDbl(mskBR.Text) * CDbl(1 + (CDbl(ls_Tax1) + CDbl(ls_Tax2) + CDbl(ls_Tax3)) / 100)
                                ll_CostAmt = CDbl(ld_Hours) * CDbl(mskCR.Text)
                                ls_CTDWEX = CDbl(ls_CTDWEX) + ll_CostAmt
                                ls_CTDWOEX = CDbl(ls_CTDWOEX) + ll_BillAmt
                            Case 1
                                ll_BillAmt = ld_ExtraHours * CDbl(mskBR.Text) * CDbl(1 + (CDbl(ls_Tax1) + CDbl(ls_Tax2) + CDbl(ls_Tax3)) / 100)
                                ll_CostAmt = ld_ExtraHours * CDbl(mskCR.Text)
                                ls_CTDWEX = CDbl(ls_CTDWEX) + ll_CostAmt

                        End Select

                        ' Derived totals: labor cost = non-extra cost + extra cost; ProjectCost =
                        ' labor cost + expense cost; labor bill = non-extra bill + extra bill;
                        ' total billable = labor bill + expense bill.
                        ls_curr = CDbl(ls_CTDWEX) + CDbl(ls_CTDE)

                        ls_Temp = lr_Row(0).Item("calc_TotalExpCostAmt") & ""
                        If ls_Temp = "" Then ls_Temp = "0"

                        ls_PC = CDbl(ls_curr) + CDbl(ls_Temp)

                        ls_Extra = CDbl(ls_CTDWOEX) + CDbl(ls_LBEX)
                        ls_Temp = lr_Row(0).Item("calc_TotalExpBillAmt") & ""
                        If ls_Temp = "" Then ls_Temp = "0"

                        ls_Sub = CDbl(ls_Extra) + CDbl(ls_Temp)

                        ' The in-memory project row is kept in step with the values sent in the
                        ' UPDATE below.
                        lr_Row(0).Item("calc_TotLaborCostWOExtra") = CDec(ls_CTDWEX)
                        lr_Row(0).Item("calc_TotLaborCostExtra") = CDec(ls_CTDE)
                        lr_Row(0).Item("calc_TotalLaborCostAmt") = CDec(ls_curr)
                        lr_Row(0).Item("ProjectCost") = CDec(ls_PC)
                        lr_Row(0).Item("calc_TotalLaborBillAmtWOExtra") = CDec(ls_CTDWOEX)
                        lr_Row(0).Item("calc_TotalExtraLaborBillAmt") = CDec(ls_LBEX)
                        lr_Row(0).Item("calc_TotalLaborBillAmt") = CDec(ls_Extra)
                        lr_Row(0).Item("calc_TotalAmtBillable") = CDec(ls_Sub)
                        ' Amounts are embedded as quoted text from CDec, and the project ID gets
                        ' the same quote doubling as the filter.
                        ls_UpdateSql = "UPDATE Project SET calc_TotLaborCostWOExtra = '" & CDec(ls_CTDWEX) & "', calc_TotLaborCostExtra = '" & CDec(ls_CTDE) & "', calc_TotalLaborCostAmt = '" & CDec(ls_curr) & "', ProjectCost = '" & CDec(ls_PC) & "', calc_TotalLaborBillAmtWOExtra = '" & CDec(ls_CTDWOEX) & "', calc_TotalExtraLaborBillAmt = '" & CDec(ls_LBEX) & "', calc_TotalLaborBillAmt = '" & CDec(ls_Extra) & "', calc_TotalAmtBillable = '" & CDec(ls_Sub) & "' WHERE ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "';"

                        gf_ExecuteQuery(ls_UpdateSql, Nothing)
                    Next
                Else

                    ' Single-entry path. The extra-work flag picks the bucket: extra work feeds
                    ' the Extra cost and bill totals, other work feeds the non-extra totals. Bill
                    ' totals grow only when the entry is billable.
                    Select Case chkBill.CheckState
                        Case CheckState.Checked
                            If chkExtra.CheckState = CheckState.Checked Then
                                ls_CTDE = CDbl(ls_CTDE) + ll_CostAmt
                                ls_LBEX = CDbl(ls_LBEX) + ll_BillAmt
                            Else
                                ls_CTDWEX = CDbl(ls_CTDWEX) + ll_CostAmt
                                ls_CTDWOEX = CDbl(ls_CTDWOEX) + ll_BillAmt
                            End If
                        Case CheckState.Unchecked
                            If chkExtra.CheckState = CheckState.Checked Then
                                ls_CTDE = CDbl(ls_CTDE) + ll_CostAmt
                            Else
                                ls_CTDWEX = CDbl(ls_CTDWEX) + ll_CostAmt
                            End If
                    End Select

                    ' The same derived totals as in the split path are recomputed from the updated
                    ' buckets.
                    ls_curr = CDbl(ls_CTDWEX) + CDbl(ls_CTDE)

                    ls_Temp = lr_Row(0).Item("calc_TotalExpCostAmt") & ""
                    If ls_Temp = "" Then ls_Temp = "0"

                    ls_PC = CDbl(ls_curr) + CDbl(ls_Temp)

                    ls_Extra = CDbl(ls_CTDWOEX) + CDbl(ls_LBEX)

                    ls_Temp = lr_Row(0).Item("calc_TotalExpBillAmt") & ""
                    If ls_Temp = "" Then ls_Temp = "0"

                    ls_Sub = CDbl(ls_Extra) + CDbl(ls_Temp)

                    lr_Row(0).Item("calc_TotLaborCostWOExtra") = CDec(ls_CTDWEX)
                    lr_Row(0).Item("calc_TotLaborCostExtra") = CDec(ls_CTDE)
                    lr_Row(0).Item("calc_TotalLaborCostAmt") = CDec(ls_curr)
                    lr_Row(0).Item("ProjectCost") = CDec(ls_PC)
                    lr_Row(0).Item("calc_TotalLaborBillAmtWOExtra") = CDec(ls_CTDWOEX)
                    lr_Row(0).Item("calc_TotalExtraLaborBillAmt") = CDec(ls_LBEX)
                    lr_Row(0).Item("calc_TotalLaborBillAmt") = CDec(ls_Extra)
                    lr_Row(0).Item("calc_TotalAmtBillable") = CDec(ls_Sub)

                    ls_UpdateSql = "UPDATE Project SET calc_TotLaborCostWOExtra = '" & CDec(ls_CTDWEX) & "', calc_TotLaborCostExtra = '" & CDec(ls_CTDE) & "', calc_TotalLaborCostAmt = '" & CDec(ls_curr) & "', ProjectCost = '" & CDec(ls_PC) & "', calc_TotalLaborBillAmtWOExtra = '" & CDec(ls_CTDWOEX) & "', calc_TotalExtraLaborBillAmt = '" & CDec(ls_LBEX) & "', calc_TotalLaborBillAmt = '" & CDec(ls_Extra) & "', calc_TotalAmtBillable = '" & CDec(ls_Sub) & "' WHERE ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "';"

                    gf_ExecuteQuery(ls_UpdateSql, Nothing)
                End If
            End If
        End If


        ' The loop normally saves once. After a split it saves twice: first the billable hours,
        ' then the remainder as non-billable.
        While True
            ' When the project prevents time entries, nothing is saved; the user is warned, the
            ' form is cleared and the method exits.
            If Not fbPreventTEvals Then
                'Make a new row
                dNewRow = f_dsTimeEntry.Tables("TimeEntry").NewRow()

                ' Each saved row gets a fresh GUID key, so the two rows of a split stay distinct.
                dNewRow.Item("TEID") = System.Guid.NewGuid

                dNewRow.Item("EmployeeID") = cmbEmp.Text & ""
                dNewRow.Item("ProjectID") = cmbProj.Text & ""
                dNewRow.Item("ActivityID") = cmbAC.Text & ""

                ' Typed B hours replace the timer hours only when no split happened. ld_SplitHours
                ' stays set on the second pass, so both split rows use computed hours.
                If chkBhrs.CheckState = CheckState.Checked And ld_SplitHours = 0 Then
                    ' b hrs checked
                    If txtBhrs.Text = "" Then
                        txtBhrs.Text = 0
                    End If
                    dNewRow.Item("TEHours") = txtBhrs.Text
                Else
                    dNewRow.Item("TEHours") = CDbl(ld_Hours)
                End If

                ' Actual hours come from the HH:MM display. Example: "02:30" gives 2 + 30/60 =
                ' 2.5, plus fi_HoursOver24.
                If flv_IsOnlyBHours = True Then
                    'Save actual hours from the HH:MM timer display
                    Dim ctlhours As Object

                    ctlhours = Val(Microsoft.VisualBasic.Left(pnlTime.Text, 2))
                    ll_Space = InStr(1, pnlTime.Text, ":")
                    ls_Min = Val(Mid(pnlTime.Text, ll_Space + 1, 2))
                    ls_Min = ls_Min / 60
                    ' fi_HoursOver24 adds hours from previous day
                    ctlhours = CDbl(ctlhours) + CDbl(ls_Min) + fi_HoursOver24
                    dNewRow.Item("aHours") = FormatNumber(ctlhours, 2)
                Else
                    dNewRow.Item("aHours") = CDbl(ld_Hours)
                End If

                dNewRow.Item("TEDescription") = txtDesc.Text & ""
                dNewRow.Item("TEDate") = dateTimer.Text

                If fs_CurrProjectConType Is Nothing Then
                    fs_CurrProjectConType = gf_ExecuteQueryScalar("SELECT ProjectConType FROM Project WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "';", cnGlobal)
                End If

                ' Overhead and marketing projects are always saved as not billable. Otherwise CInt
                ' of the checkbox stores -1 for checked and 0 for unchecked.
                If fs_CurrProjectConType.ToUpper.Trim = "OVERHEAD" OrElse fs_CurrProjectConType.ToUpper.Trim = "MARKETING" Then
                    dNewRow.Item("TEBill") = 0
                Else
                    dNewRow.Item("TEBill") = CInt(chkBill.Checked)
                End If

                Dim StartTime As String
                Dim CurrANDStopTime As String

                ' The start time is the label text after its first colon. The stop time is the
                ' current time string with the date part before the first space removed, and both
                ' are converted to slot numbers by gf_TimeSlotValue.
                StartTime = StartTimeLabel.Text.Substring(StartTimeLabel.Text.IndexOf(":") + 1).Trim
                CurrANDStopTime = Now.ToString().Substring(Now.ToString.IndexOf(" ")).Trim

                Dim tst As Integer
                Dim tet As Integer
                tst = gf_TimeSlotValue(StartTime)
                tet = gf_TimeSlotValue(CurrANDStopTime)
                dNewRow.Item("StartTime") = tst
                dNewRow.Item("StopTime") = tet

                If mskBR.Text = "" Then
                    mskBR.Text = "0"
                End If

                dNewRow.Item("TEBillRate") = CDec(mskBR.Text)
                If mskCR.Text = "" Then
                    mskCR.Text = "0"
                End If

                dNewRow.Item("TECostRate") = CDec(mskCR.Text)

                ' The memo is stored as RTF, with -1 marking that a memo exists.
                If Len(txtMemo.Text) > 0 Then
                    dNewRow.Item("TEMemo") = txtMemo.Rtf & ""
                    dNewRow.Item("TEMemoExists") = -1
                Else
                    dNewRow.Item("TEMemoExists") = 0
                End If

                dNewRow.Item("TEXtraWork") = CInt(chkExtra.Checked)

                dNewRow.Item("ProjectName") = txtName.Text & ""

                dNewRow.Item("TEOT") = CInt(chkOT.Checked)
                ' LastUpdated is stored in UTC.
                dNewRow.Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                dNewRow.Item("TETax1") = ls_Tax1 & ""
                dNewRow.Item("TETax2") = ls_Tax2 & ""
                dNewRow.Item("TETax3") = ls_Tax3 & ""
                dNewRow.Item("TEFlag1") = 0
                dNewRow.Item("TEFlag2") = 0
                dNewRow.Item("TEFlag3") = 0
                dNewRow.Item("TECompTime") = 0
                dNewRow.Item("IsSub") = 0
                ' The AutoApproveTE setting is read again for each saved row; -1 posts the entry
                ' at once with ApprovalStatus 2, and an empty result counts as 0.
                ls_AutoPost = gf_ExecuteQueryScalar("SELECT AutoApproveTE FROM Project WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "';", cnGlobal)
                If ls_AutoPost = "" Then
                    fi_AutoPost = 0
                Else
                    fi_AutoPost = CShort(ls_AutoPost)
                End If

                If fi_AutoPost = -1 Then
                    dNewRow.Item("TEPosted") = -1
                    dNewRow.Item("ApprovalStatus") = 2
                Else
                    dNewRow.Item("TEPosted") = 0
                End If

                'Prevent invalid cast error
                On Error Resume Next
                dNewRow.Item("IsSub") = gf_ExecuteQueryScalar("SELECT IsSub FROM Employee WHERE EmployeeID = '" & Replace(CStr(dNewRow.Item("EmployeeID")), "'", "''") & "';", Nothing)


                On Error GoTo ErrHandler
                Dim iDOW As Integer
                ' The day of week is taken from the date value stored in the row and passed with
                ' the row to fp_CheckOT, which receives the row twice along with lb_OT.
                iDOW = dNewRow.Item("TEDate").DayOfWeek
                fp_CheckOT(dNewRow.Item("EmployeeID"), dNewRow, iDOW, lb_OT, dNewRow)

                ' The row is added and pushed to the database at once, then logged as
                ' "~"/Chr(246)-separated fields ending with date, employee, project, activity and
                ' hours.
                f_dsTimeEntry.Tables("TimeEntry").Rows.Add(dNewRow)

                f_daTimeEntry.Update(f_dsTimeEntry, "TimeEntry")
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Time Entry ~" & Chr(246) & "~" & "New" & "~" & Chr(246) & "~" & dateTimer.Text & ":" & cmbEmp.Text.Trim & ":" & cmbProj.Text.Trim & ":" & cmbAC.Text.Trim & ":" & dNewRow.Item("TEHours"))


                MsgBox("Time Entry recorded successfully!", MsgBoxStyle.Information, "Message")

                ' After the billable part is saved, the remainder becomes the next row's hours and
                ' is unbilled. ld_ExtraHours is zeroed so the loop ends after that save.
                If ld_ExtraHours > 0 Then
                    ld_Hours = ld_ExtraHours
                    chkBill.CheckState = CheckState.Unchecked
                    ld_ExtraHours = 0
                Else
                    Exit While
                End If
            Else
                'Give the appropriate message if time entry posting is prevented by the project setting.
                MessageBox.Show(" You cannot record time on this project", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                dNewRow = Nothing
                Call cmdClear_Click(False)
                GoTo ExitProc
            End If
        End While

        ' The form is cleared only after every row of this entry has been saved.
        Call cmdClear_Click(False)

        ds.Dispose()
        dad.Dispose()
        lr_Row = Nothing
        dNewRow = Nothing
ExitProc:
        Exit Sub

' Frees what was created, restores the cursor and reports the error through gp_ErrHandler; Resume
' ExitProc then leaves the method without retrying.
ErrHandler:
        If ds IsNot Nothing Then ds.Dispose()
        If dad IsNot Nothing Then dad.Dispose()
        lr_Row = Nothing
        dNewRow = Nothing
        Cursor.Current = Cursors.Default
        ls_ErrMsg = "An error has occurred in frmTimer fp_LogTime.  Error #:" & Err.Number & " " & ErrorToString()
        Call gp_ErrHandler(Err.Number, ErrorToString(), "fp_LogTime", False, True)
        Resume ExitProc
    End Sub

#End Region

End Class
