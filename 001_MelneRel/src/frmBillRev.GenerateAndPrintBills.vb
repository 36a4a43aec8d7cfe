' Generates bills for review and prints invoices and detail reports from the bill review form.
' fp_GenerateBills checks the View By range entered on the form and turns it into one SQL
' condition on Project. It then passes that same condition to the project-settings, bill-retrieval
' and recurring-bill steps, in that order. fp_PrintBills walks the form's parallel bill arrays and
' builds one report selection formula per contract type or custom report file. It hands each
' formula to fp_PrintBillsActual, then flags the printed transactions in TransactionTable.
' fp_PrintDetails builds a formula from the grid's selected rows and the date range and prints a
' detail report.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports ADODB
Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form
#Region "Bill Generation"


    ''' <summary>
    ''' Validates the range for the current View By choice, then fills the review table. If any
    ''' choice is invalid, it shows a warning and stops before any data step runs.
    ''' </summary>
    Private Sub fp_GenerateBills()

        ' Shows the last invoice number without its braces, so "{1001}" is displayed as 1001.
        lblInvNum.Text = Replace(Replace(gs_LastInvNum, "{", ""), "}", "")

        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            Dim sl_MsgText, sl_ExtraSQL As String
            ' The prompt appears only after percentages were edited. The flag is cleared whether
            ' or not the user agrees, so the question is not asked again for the same edits.
            If fb_PercentageChanged = True Then
                sl_MsgText = "You have modified the percent Complete field for one or more" & vbLf
                sl_MsgText = sl_MsgText & gs_Project_CusLabels(0) & "s. Would you like to copy the revised percent complete" & vbLf
                sl_MsgText = sl_MsgText & "values to the " & gs_Project_CusLabels(0) & " table?" & vbLf & vbLf

                If MessageBox.Show(sl_MsgText, "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Call UpdateProjectPercentages()
                End If

                fb_PercentageChanged = False
            End If

            '* Convert all labor, expense and adjustment transactions to network
            Call fp_ChangeLtoN()

            ' Stays True unless a branch below finds an empty range or an unknown View By value;
            ' it decides whether sl_ExtraSQL is used at all.
            Dim sb_OK As Boolean = True

            '***************************************
            '* Create the SQL WHERE getprojsettings and retrieve bills

            Select Case cmbViewBy.Text
                ' The case labels are built at run time from the custom labels, so the View By
                ' text must match a label exactly. Each branch mirrors a blank box from its
                ' partner, so one entry becomes a one-value range: "C100" with a blank second box
                ' gives BETWEEN 'C100' AND 'C100'. Apostrophes are doubled, so O'Neil becomes
                ' 'O''Neil'.
                Case gs_Client_CusLabels(0)
                    '* Must enter A Client ID
                    If cmbClient.Text.Trim() = "" Then
                        cmbClient.Text = cmbClient2.Text
                    End If

                    If cmbClient2.Text.Trim() = "" Then
                        cmbClient2.Text = cmbClient.Text
                    End If

                    ' After the mirroring above, both boxes are still blank only if the user left
                    ' both empty.
                    If cmbClient.Text.Trim() = "" And cmbClient2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter a " & gs_Client_CusLabels(0) & " ID before generating bills."
                    Else
                        sl_ExtraSQL = " (Project.ClientID BETWEEN '" & Replace(cmbClient.Text.Trim(), "'", "''") & "' AND '" & Replace(cmbClient2.Text.Trim(), "'", "''") & "') "
                    End If

                Case gs_Project_CusLabels(0)
                    '* Must enter A Project ID
                    If cmbProject.Text.Trim() = "" Then
                        cmbProject.Text = cmbProject2.Text
                    End If

                    If cmbProject2.Text.Trim() = "" Then
                        cmbProject2.Text = cmbProject.Text
                    End If

                    If cmbProject.Text.Trim() = "" And cmbProject2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter a " & gs_Project_CusLabels(0) & " ID before generating bills."
                    Else
                        sl_ExtraSQL = " (Project.ProjectID BETWEEN '" & Replace(cmbProject.Text.Trim(), "'", "''") & "' AND '" & Replace(cmbProject2.Text.Trim(), "'", "''") & "') "
                    End If

                ' The project manager range filters directly on Project.EmployeeID.
                Case gs_Project_CusLabels(0) & " Manager"
                    '* Must enter An Employee Id for project manager
                    If cmbEmp.Text.Trim() = "" Then
                        cmbEmp.Text = cmbEmp2.Text
                    End If

                    If cmbEmp2.Text.Trim() = "" Then
                        cmbEmp2.Text = cmbEmp.Text
                    End If

                    If cmbEmp.Text.Trim() = "" And cmbEmp2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter an " & gs_Employee_CusLabels(0) & " ID before generating bills."
                    Else
                        sl_ExtraSQL = " (Project.EmployeeID BETWEEN '" & Replace(cmbEmp.Text.Trim(), "'", "''") & "' AND '" & Replace(cmbEmp2.Text.Trim(), "'", "''") & "') "
                    End If

                ' The client manager range is applied indirectly: projects are kept when their
                ' client's EmployeeID in the Client table falls in the range.
                Case gs_Client_CusLabels(0) & " Manager"
                    '* Must enter AN EMPLOYEE ID for client manager
                    If cboClientMgr.Text.Trim() = "" Then
                        cboClientMgr.Text = cboClientMgr2.Text
                    End If

                    If cboClientMgr2.Text.Trim() = "" Then
                        cboClientMgr2.Text = cboClientMgr.Text
                    End If

                    If cboClientMgr.Text.Trim() = "" And cboClientMgr2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter an " & gs_Employee_CusLabels(0) & " ID before generating bills."
                    Else
                        sl_ExtraSQL = " (" & _
                        "Project.ClientID IN ( SELECT ClientID FROM Client " & _
                        "WHERE EmployeeID BETWEEN '" & Replace(cboClientMgr.Text.Trim(), "'", "''") & "' AND '" & Replace(cboClientMgr2.Text.Trim(), "'", "''") & "')) "
                    End If

                Case "Contract Type"
                    'Must enter a Contract Type
                    If cboContractType.Text.Trim() = "" Then
                        cboContractType.Text = cboContractType2.Text
                    End If
                    If cboContractType2.Text.Trim() = "" Then
                        cboContractType2.Text = cboContractType.Text
                    End If
                    If cboContractType.Text.Trim() = "" And cboContractType2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter Contract Type before generating bills."
                    Else
                        ' When both boxes hold the same contract type, an equality test is used;
                        ' BETWEEN would select the same rows.
                        If cboContractType.Text.Trim() = cboContractType2.Text.Trim() Then
                            sl_ExtraSQL = " (" & _
                                "Project.ProjectConType = '" & Replace(cboContractType.Text.Trim(), "'", "''") & "') "
                        Else
                            sl_ExtraSQL = " (" & _
                            "Project.ProjectConType BETWEEN '" & Replace(cboContractType.Text.Trim(), "'", "''") & "' AND '" & Replace(cboContractType2.Text.Trim(), "'", "''") & "') "
                        End If
                    End If

                ' Group ranges select projects through membership tables, here ClientGroupDetail
                ' by CGID, matched back on Project.ClientID.
                Case gs_Client_CusLabels(0) & " Group"
                    'Must enter A GROUP ID
                    If cboCG.Text.Trim() = "" Then
                        cboCG.Text = cboCG2.Text
                    End If

                    If cboCG2.Text.Trim() = "" Then
                        cboCG2.Text = cboCG.Text
                    End If

                    If cboCG.Text.Trim() = "" And cboCG2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter a " & gs_Client_CusLabels(0) & " Group before generating bills."
                    Else
                        sl_ExtraSQL = " (" & _
                        "Project.ClientID IN ( SELECT ClientID FROM ClientGroupDetail " & _
                        "WHERE CGID BETWEEN '" & Replace(cboCG.Text.Trim(), "'", "''") & "' AND '" & Replace(cboCG2.Text.Trim(), "'", "''") & "')) "
                    End If

                ' Projects are selected through ProjectGroupDetail by PGID.
                Case gs_Project_CusLabels(0) & " Group"
                    'Must enter A GROUP ID
                    If cboPG.Text.Trim() = "" Then
                        cboPG.Text = cboPG2.Text
                    End If

                    If cboPG2.Text.Trim() = "" Then
                        cboPG2.Text = cboPG.Text
                    End If

                    If cboPG.Text.Trim() = "" And cboPG2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter a " & gs_Project_CusLabels(0) & " Group before generating bills."
                    Else
                        sl_ExtraSQL = " (" & _
                        "Project.ProjectID IN ( SELECT ProjectID FROM ProjectGroupDetail " & _
                        "WHERE PGID BETWEEN '" & Replace(cboPG.Text.Trim(), "'", "''") & "' AND '" & Replace(cboPG2.Text.Trim(), "'", "''") & "')) "
                    End If

                ' Projects are selected whose manager belongs to an employee group in the EGID
                ' range, through EmployeeGroupDetail.
                Case gs_Project_CusLabels(0) & " Manager Group"
                    'Must enter AN EMPLOYEE ID for client manager
                    If cboEG.Text.Trim() = "" Then
                        cboEG.Text = cboEG2.Text
                    End If

                    If cboEG2.Text.Trim() = "" Then
                        cboEG2.Text = cboEG.Text
                    End If

                    If cboEG.Text.Trim() = "" And cboEG2.Text.Trim() = "" Then
                        sb_OK = False
                        sl_MsgText = "You must enter an " & gs_Employee_CusLabels(0) & " Group before generating bills."
                    Else
                        sl_ExtraSQL = " (" & _
                        "Project.EmployeeID IN ( SELECT EmployeeID FROM EmployeeGroupDetail " & _
                        "WHERE EGID BETWEEN '" & Replace(cboEG.Text.Trim(), "'", "''") & "' AND '" & Replace(cboEG2.Text.Trim(), "'", "''") & "')) "
                    End If

                ' Any View By text that matches none of the labels leaves sl_ExtraSQL unset, so
                ' generation is refused.
                Case Else
                    sb_OK = False
                    sl_MsgText = "Please select the appropriate value for the View By box before generating bills."
            End Select

            ' The cursor is reset before the warning so the normal pointer shows while the dialog
            ' is open; the Finally block resets it again on exit.
            If sb_OK = False Then
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                MessageBox.Show(sl_MsgText, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            '* Get All Project Settings And Build Spreadsheet
            Call fp_GetProjSettings(sl_ExtraSQL)

            '* query the table
            f_dtBillingReview.Clear()
            ' The review table is cleared just before retrieval so that rows from an earlier run
            ' do not pile up; settings are loaded first with the same condition.
            Call fp_RetrieveBills(sl_ExtraSQL)

            '* Generate recurring Bills
            Call fp_AddRecurringProjects(sl_ExtraSQL)
            ' Keeps gs_LastInvNum as it stands once recurring bills have been added.
            strTempInvNum = gs_LastInvNum

        Catch ex As Exception
            ' Errors from any step are passed to the shared handler instead of being rethrown; the
            ' Finally block still restores the cursor.
            gp_ExceptionHandler(ex, False, True)

        Finally
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Sorts each bill marked for printing into an invoice form and prints each form once with all
    ''' of its invoice numbers. Grouped projects are skipped and only trigger a reminder. All other
    ''' bills are flagged 'B' in one UPDATE at the end.
    ''' </summary>
    Private Sub fp_PrintBills()

        ' Set to -1 when any grouped project is met; this makes the joint-invoice reminder appear
        ' once at the end.
        Dim li_Count As Short
        Dim i As Short
        ' InvFlag indexes the full fs_Bill, fs_ProjID and fs_Grp arrays, while i indexes the
        ' fs_Print* arrays. j is the current slot in the custom report arrays and keeps its value
        ' across loop passes.
        Dim j, InvFlag As Short
        Dim li_FixedFlag As Short
        Dim li_HNTEFlag As Short
        ' Each type flag becomes -1 when its filter string gets its first invoice, and only
        ' flagged types are printed.
        Dim li_HourlyFlag As Short
        Dim li_PercentageFlag As Short
        Dim li_RecurringFlag As Short
        Dim li_RNTEFlag As Short
        Dim li_MarketingFlag As Short
        Dim li_OverheadFlag As Short
        Dim ls_HourlyFilterstring As String
        Dim ls_HNTEFilterstring As String
        Dim ls_FixedFilterstring As String
        Dim ls_PercentageFilterstring As String
        Dim ls_RecurringFilterstring As String
        Dim ls_RNTEFilterstring As String
        Dim ls_MarketingFilterstring As String
        Dim ls_OverheadFilterstring As String
        ' Each array has 301 slots (0 to 300). Custom reports use slots 1 and up, and slot 0 stays
        ' empty.
        Dim ls_CustomFilterString(300) As String
        Dim ls_CustomFilterReport(300) As String
        Dim ls_InvFilterString As String
        Dim ls_CheckZero As String
        Dim ls_ProjID As String
        Dim lc_Con As OleDbCommand
        Dim lda_Imp As OleDbDataAdapter
        Dim ds_BillImp As DataSet
        Dim fs_PrintInvoiceType(300) As Object
        Dim fs_PrintInvoiceFile(300) As Object

        '* Get all invoice selection info for every bill selected for printing
        ds_BillImp = New DataSet
        lc_Con = New OleDbCommand

        Dim ls_Sql As String
        ' All projects' invoice type and file are read once, so each bill needs only an in-memory
        ' lookup.
        ls_Sql = "SELECT ProjectID, ProjectInvoiceType, ProjectInvoiceFile FROM Project;"
        Call gp_cnGlobal(True)

        With lc_Con
            .Connection = cnGlobal
            ' The timeout comes from the registry with "90" as the default and is converted
            ' implicitly because Option Strict is Off.
            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            .CommandType = CommandType.Text
            .CommandText = ls_Sql

        End With

        lda_Imp = New OleDbDataAdapter(lc_Con)
        lda_Imp.Fill(ds_BillImp, "PrintBill")
        Dim dc_PK(1) As DataColumn
        dc_PK(0) = ds_BillImp.Tables("PrintBill").Columns("ProjectID")
        ' ProjectID is made the key so Rows.Find can be used below; setting the key throws if the
        ' table holds duplicate ProjectIDs.
        ds_BillImp.Tables("PrintBill").PrimaryKey = dc_PK
        Dim dr_Row As DataRow
        '* Set the selection criteria for each invoice type
        '* Note the filterstrings equal the SQL WHERE plause of
        '* the SELECT String
        InvFlag = 0
        ' i counts bills to print while InvFlag walks all entries, skipping those whose fs_Bill is
        ' not "-1". For fs_Bill = {"0","-1","0","-1"} and fi_PrintCount = 2, i = 0 maps to entry 1
        ' and i = 1 maps to entry 3. fi_PrintCount must not exceed the number of "-1" entries.
        For i = 0 To fi_PrintCount - 1
Skip_Loop:
            If fs_Bill(InvFlag) <> "-1" Then    'not a bill
                InvFlag = InvFlag + 1
                GoTo Skip_Loop
            End If

            ls_ProjID = fs_ProjID(InvFlag).Trim

            '* Add invoice # to appropriate invoice form filterstring
            '* Pull invoice tpye and invoicefile fields from potentially joint projects
            If Trim(fs_Grp(InvFlag)) <> "" Then 'grouped projects
                '* Grouped projects should always print on the standard invoice form
                li_Count = -1
                ' A grouped bill only moves the index forward. It gets no filter and no
                ' TransactionID entry, so it is neither printed nor flagged here.
                InvFlag = InvFlag + 1
            Else    'Not Grouped
                '* Set Invoice Type
                InvFlag = InvFlag + 1
                '* Check cnParentbase projects for Invoice definitions
                dr_Row = ds_BillImp.Tables("PrintBill").Rows.Find(ls_ProjID)
                ' A project missing from the Project table falls back to the standard form.
                If Not dr_Row Is Nothing Then

                    fs_PrintInvoiceType(i) = dr_Row.Item("ProjectInvoiceType") & ""
                    fs_PrintInvoiceFile(i) = dr_Row.Item("ProjectInvoiceFile") & ""
                    ' A missing invoice type or a missing file both force the standard form, so a
                    ' custom type without a file prints as standard.
                    If fs_PrintInvoiceType(i) = "" Or fs_PrintInvoiceFile(i) = "" Then
                        fs_PrintInvoiceType(i) = "Standard"
                    End If
                Else
                    fs_PrintInvoiceType(i) = "Standard"
                    fs_PrintInvoiceFile(i) = ""
                End If

                ' Only STANDARD and CUSTOM add a print filter. Any other type still reaches the
                ' TransactionID list below and is flagged like the printed bills.
                Select Case UCase(Trim(fs_PrintInvoiceType(i)))

                    Case "STANDARD"
                        ' The contract type decides which standard invoice definition is used, and
                        ' any unmatched or blank type goes to Fixed.
                        Select Case UCase(Trim(fs_PrintContractType(i)))
                            Case "HOURLY"   '* hourly
                                ' The first invoice is added without OR and sets the flag.
                                ' Invoices 101 and 102 give "{TransactionTable.TransactionInvNum}
                                ' = '101' OR {TransactionTable.TransactionInvNum} = '102'".
                                If ls_HourlyFilterstring = "" Then
                                    ls_HourlyFilterstring = ls_HourlyFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_HourlyFlag = -1
                                Else
                                    ls_HourlyFilterstring = ls_HourlyFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If

                            Case "MARKETING"  '* Marketing
                                If ls_MarketingFilterstring = "" Then
                                    ls_MarketingFilterstring = ls_MarketingFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_MarketingFlag = -1
                                Else
                                    ls_MarketingFilterstring = ls_MarketingFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If

                            Case "HOURLY NOT TO EXCEED"   '* hourly not to exceed
                                If ls_HNTEFilterstring = "" Then
                                    ls_HNTEFilterstring = ls_HNTEFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_HNTEFlag = -1
                                Else
                                    ls_HNTEFilterstring = ls_HNTEFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If

                            Case "PERCENTAGE"   '* Percentage
                                If ls_PercentageFilterstring = "" Then
                                    ls_PercentageFilterstring = ls_PercentageFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_PercentageFlag = -1
                                Else
                                    ls_PercentageFilterstring = ls_PercentageFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If

                            Case "RECURRING"   '* Recurring
                                If ls_RecurringFilterstring = "" Then
                                    ls_RecurringFilterstring = ls_RecurringFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_RecurringFlag = -1
                                Else
                                    ls_RecurringFilterstring = ls_RecurringFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If

                            Case "RECURRING WITH CAP"   '* Recurring w/ cap
                                If ls_RNTEFilterstring = "" Then
                                    ls_RNTEFilterstring = ls_RNTEFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_RNTEFlag = -1
                                Else
                                    ls_RNTEFilterstring = ls_RNTEFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If

                            Case "OVERHEAD"   '* Overhead
                                If ls_OverheadFilterstring = "" Then
                                    ls_OverheadFilterstring = ls_OverheadFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_OverheadFlag = -1
                                Else
                                    ls_OverheadFilterstring = ls_OverheadFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If

                            ' Every contract type not named above, including blank, is printed
                            ' with the fixed invoice definition.
                            Case Else   '* Fixed
                                If ls_FixedFilterstring = "" Then
                                    ls_FixedFilterstring = ls_FixedFilterstring & "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                    li_FixedFlag = -1
                                Else
                                    ls_FixedFilterstring = ls_FixedFilterstring & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                                End If


                        End Select

                    ' Finds the slot for this report file, or the first empty slot after the used
                    ' ones. With A in slot 1 and B in slot 2, file B stops the scan at j = 3,
                    ' which is stepped back to 2. File C reaches empty slot 3, stops at j = 4, is
                    ' stepped back to 3 and is stored there.
                    Case "CUSTOM"
                        '* Get the next unused array element and store the report name (in the array element)
                        '* This is Report Name will only occur once in the array.
                        '* Get out of the routine when the rpt name is retrieved.
                        If j = 0 Then
                            j = 1
                            ls_CustomFilterReport(1) = Trim(fs_PrintInvoiceFile(i))
                        Else
                            j = 1
                            ls_CheckZero = "DUMMY"
                            While ls_CheckZero <> ""
                                ls_CheckZero = Trim(ls_CustomFilterReport(j))
                                If ls_CheckZero = Trim(fs_PrintInvoiceFile(i)) Then
                                    ls_CheckZero = ""
                                End If
                                j = j + 1
                            End While
                            j = j - 1
                            ls_CustomFilterReport(j) = Trim(fs_PrintInvoiceFile(i))
                        End If

                        ' Invoices that share a report file are OR-joined into that file's single
                        ' filter.
                        If ls_CustomFilterString(j) = "" Then
                            ls_CustomFilterString(j) = "{TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                        Else
                            ls_CustomFilterString(j) = ls_CustomFilterString(j) & " OR {TransactionTable.TransactionInvNum} = '" & Trim(fs_PrintInvoiceNum(i)) & "'"
                        End If

                End Select

                '* Add filter string for updating the table
                If ls_InvFilterString <> "" Then
                    ls_InvFilterString = ls_InvFilterString & " OR "
                End If

                ' TransactionIDs are wrapped in braces inside quotes, as TransactionID = '{id}',
                ' and OR-joined into the WHERE clause of the UPDATE below.
                ls_InvFilterString = ls_InvFilterString & "TransactionID = '{" & fl_PrintTransactionID(i).ToString & "}'"
            End If

        Next i

        '* Print the hourly Bills
        If li_HourlyFlag = -1 Then
            ' Forms print in a fixed order: hourly, fixed, HNTE, percentage, recurring, RNTE,
            ' marketing, overhead, then custom. Each form uses its global invoice definition file.
            Call fp_PrintBillsActual(("HOURLY"), ls_HourlyFilterstring, gs_HourlyInvDef)
            li_HourlyFlag = 0
        End If

        '* Print the fixed Bills
        If li_FixedFlag = -1 Then
            Call fp_PrintBillsActual(("FIXED"), ls_FixedFilterstring, gs_fixedInvDef)
            li_FixedFlag = 0
        End If

        '* Print the hourly not-te Bills
        If li_HNTEFlag = -1 Then
            Call fp_PrintBillsActual(("HNTE"), ls_HNTEFilterstring, gs_HnteInvDef)
            li_HNTEFlag = 0
        End If

        '* Print the percentage Bills
        If li_PercentageFlag = -1 Then
            Call fp_PrintBillsActual(("PERCENTAGE"), ls_PercentageFilterstring, gs_PercentageInvDef)
            li_PercentageFlag = 0
        End If

        '* Print the Recurring Bills
        If li_RecurringFlag = -1 Then
            Call fp_PrintBillsActual(("RECURRING"), ls_RecurringFilterstring, gs_RecurringInvDef)
            li_RecurringFlag = 0
        End If

        '* Print the Recurring W/CapBills
        If li_RNTEFlag = -1 Then
            Call fp_PrintBillsActual(("RNTE"), ls_RNTEFilterstring, gs_RnteInvDef)
            li_RNTEFlag = 0
        End If

        '* Print the Marketing bills
        If li_MarketingFlag = -1 Then 'have Marketing to print
            Call fp_PrintBillsActual(("MARKETING"), ls_MarketingFilterstring, gs_MarketingInvDef)
            li_MarketingFlag = 0
        End If

        '* Print the Overhead bills
        If li_OverheadFlag = -1 Then 'have overhead to print
            Call fp_PrintBillsActual(("OVERHEAD"), ls_OverheadFilterstring, gs_OverheadInvDef)
            li_OverheadFlag = 0
        End If

        '* Print the custom forms
        '* If the are multiple invoices associated with a custom form
        '* Then continue to do so until a null string is requested or
        '* the array max is exceeded.
        j = 1
        ' Custom slots are filled in order from 1, so stopping at the first empty slot covers
        ' every custom report.
        While 1 = 1
            If ls_CustomFilterString(j) <> "" Then
                Call fp_PrintBillsActual(("CUSTOM"), ls_CustomFilterString(j), Trim(ls_CustomFilterReport(j)))
                j = j + 1
            Else
                Exit While
            End If
            ' Stops before j would pass the arrays' upper bound of 300.
            If j > 300 Then Exit While
        End While

        '* Update actual Bills as read (FIRST) or Printed (NOT FIRST Bill)
        If ls_InvFilterString <> "" Then

            ' Reuses lc_Con and its connection from the SELECT above to flag every non-grouped
            ' transaction in one statement.
            ls_Sql = "UPDATE TransactionTable SET TransactionInvSendBillFlag = 'B' WHERE " & ls_InvFilterString & ";"

            Try
                With lc_Con
                    .CommandText = ls_Sql
                    .ExecuteNonQuery()
                End With
            Catch ex As Exception
                ' A failed update is reported but not rethrown, so cleanup and the reminder below
                ' still run.
                gp_ExceptionHandler(ex, False, True)
            End Try

        End If

        ' Only the data set and adapter are released; the command object is not disposed here.
        ds_BillImp.Dispose()
        lda_Imp.Dispose()

        '* Display the joint project reminder note
        If li_Count = -1 Then
            ' Shown once, no matter how many grouped projects were skipped.
            MessageBox.Show("Please remember to print JOINT invoices from the Invoice review screen.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        li_Count = 0

    End Sub


    ''' <summary>
    ''' Prints one invoice form with its selection formula: the path is gs_InvoiceDir plus the file
    ''' name, with mode "PR" and no extra field values. The wait cursor is shown during the call.
    ''' </summary>
    Private Sub fp_PrintBillsActual(ByRef contype As String, ByRef filterstring As String, ByRef Reportfilename As String)

        Dim sl_FieldName(0) As String
        Dim sl_FieldValue(0) As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call gp_PrintReport("PR", gs_InvoiceDir & Reportfilename, filterstring, 0, sl_FieldName, sl_FieldValue, "", False, "", False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Prints a detail report for the grid's selected projects. It limits rows through a selection
    ''' formula that uses the form's From and To dates as named values.
    ''' </summary>
    Private Sub fp_PrintDetails(ByVal pReportName As String, ByVal PrintMode As String)

        ' Uses unstructured error handling, so any run-time error below jumps to Err_Handler,
        ' which resets the cursor.
        On Error GoTo Err_Handler
        Dim sl_SQLFilter As String
        Dim sl_Filterstring As String
        Dim sl_ReportName As String
        Dim li_RowCount As Short
        Dim sl_empid As String = ""
        Dim sl_Userfld4 As String = ""
        Dim sa_selectionitems() As String
        Dim sa_selectionvalues() As String
        Dim sl_PeriodFrom, sl_PeriodTo As String

        '* Get the number of selected cells
        li_RowCount = Me.gridBR.Selected.Rows.Count

        ' With no rows selected, the user is told and nothing prints.
        If li_RowCount = 0 Then
            MessageBox.Show("Nothing selected.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '* Get the selection criteria for the report
        sl_ReportName = pReportName
        ' An empty report name exits without a message.
        If sl_ReportName = "" Then
            Exit Sub
        End If

        ' Three slots are allocated, but only the first two are filled; the count 2 passed to
        ' gp_PrintReport limits use to those.
        ReDim sa_selectionitems(0 To 2)
        ReDim sa_selectionvalues(0 To 2)

        '************************************************************************************************
        '* Filterstring
        '************************************************************************************************
        sl_PeriodFrom = "Date(" & Format(CDate(dateFrom.Value), "yyyy,MM,dd") & ")"

        sa_selectionitems(0) = "periodfrom"

        sa_selectionvalues(0) = sl_PeriodFrom

        sl_PeriodTo = "Date(" & Format(CDate(dateTo.Value), "yyyy,MM,dd") & ")"

        sa_selectionitems(1) = "periodto"

        sa_selectionvalues(1) = sl_PeriodTo

        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        Dim sl_MW As String = ""

        ' This test always passes here because zero rows exit above.
        If li_RowCount > 0 Then

            Dim rowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator
            rowEnum = Me.gridBR.Selected.Rows.GetEnumerator()

            ' Each selected row adds one ProjectID test. Rows P1 and P2 give
            ' "({Project.ProjectID}='P1') or ({Project.ProjectID}='P2')", with apostrophes in IDs
            ' doubled.
            While (rowEnum.MoveNext())
                row = rowEnum.Current

                If sl_MW <> "" Then
                    sl_MW = sl_MW + (" or ({Project.ProjectID}='" & Replace(row.Cells("ProjectID").Value & "", "'", "''") & "')")
                Else
                    sl_MW = "({Project.ProjectID}='" & Replace(row.Cells("ProjectID").Value & "", "'", "''") & "')"
                End If
            End While

        End If

        ' The parentheses make the AND below apply to the whole OR list and not just its last
        ' term.
        sl_MW = "(" & sl_MW & ") "

        ' For rows that have time or expense data, the entry must have status 'L' and fall in the
        ' period, unless the project is one of the three recurring types. Rows with a null
        ' TimeExpense.ProjectID always pass through the else branch.
        sl_MW = sl_MW & "AND (if not isnull({TimeExpense.ProjectID}) then "

        sl_MW = sl_MW & "({TimeExpense.TEBillStatus} = 'L' "
        ' {@periodfrom} and {@periodto} refer to the selection item names set above, so those
        ' names must match.
        sl_MW = sl_MW & "AND {TimeExpense.TEDate}>={@periodfrom} "
        sl_MW = sl_MW & "AND {TimeExpense.TEDate}<={@periodto}) "
        sl_MW = sl_MW & "OR {Project.ProjectConType} = 'Recurring' "
        sl_MW = sl_MW & "OR {Project.ProjectConType} = 'Recurring With Cap' "
        sl_MW = sl_MW & "OR {Project.ProjectConType} = 'Recurring + Expense' "
        sl_MW = sl_MW & "else true )"

        '****************************************************************

        sl_SQLFilter = sl_MW
        sl_Filterstring = sl_SQLFilter
        '************************************************************************************************

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' PrintMode is passed through unchanged, and 2 is the number of named selection items
        ' supplied.
        Call gp_PrintReport(PrintMode, sl_ReportName, sl_Filterstring, 2, sa_selectionitems, sa_selectionvalues, "", False, "", False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

' Any error jumps here; the cursor is reset and the error is reported.
Err_Handler:
        ' The cursor is reset here because the normal reset after printing is skipped when an
        ' error occurs.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        gp_ExceptionHandler(Err.GetException(), False, True)

    End Sub

#End Region

End Class
