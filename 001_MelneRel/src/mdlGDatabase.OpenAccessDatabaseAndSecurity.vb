Option Explicit On

Imports System.Data.OleDb
Partial Module mdlGDatabase

    'Global Connection to the database


    ''' <summary>
    ''' Returns 0 on success and 1 on any failure, including a cancelled dialog. dbDir is used only
    ''' when skipFileDialog is True.
    ''' </summary>
    Function fp_OpenAccessDB(Optional ByVal skipFileDialog As Boolean = False, Optional ByVal dbDir As String = "") As Integer
        'This function accepts a pathname chosen from common dialog OpenFile
        'It opens the database from the path indicated in gs_DBDir
        'It returns 0 if successful and 1 if a failure occurs.
        Dim sDBFile As String
        Dim intRtn As Integer
        Dim iReturnValue As Integer
        Dim lRtnValue As Integer
        Dim s_DataProvider As String = String.Empty
        Dim s_InitialCatalog As String = String.Empty
        Dim s_DBDir As String = String.Empty
        Dim s_ServerName As String = String.Empty
        Dim s_PrevConnectString As String = String.Empty

        s_PrevConnectString = mdlMain.gs_ConnectString

        'If a file has been opened with BillQuick but no data file has been selected yet, there will
        'be a value assigned to the gs_DBDir variable for a default data file. This is useful for people
        'importing large numbers of files. If there is no gs_DBDir value, use empty strings. This allows
        'the file location dialog to be displayed.
        If mdlMain.gs_DataProvider = "SQL" Then
            s_DataProvider = "SQL"
            ' Nothing is normalised to "" on the global itself, not only on the local copy.
            If gs_InitialCatalog Is Nothing Then
                gs_InitialCatalog = ""
            End If
            s_InitialCatalog = gs_InitialCatalog
            If (mdlMain.gs_ServerName Is Nothing) Then
                mdlMain.gs_ServerName = ""
            End If
            s_ServerName = mdlMain.gs_ServerName
        Else
            s_DataProvider = "JET"
            ' Replacing Nothing with "" lets the failure branches call gs_DBDir.Trim and write it
            ' back to the registry without a null error.
            If mdlGDecl.gs_DBDir Is Nothing Then
                mdlGDecl.gs_DBDir = ""
            End If
            s_DBDir = mdlGDecl.gs_DBDir
        End If


        fp_writeHotList()


        lRtnValue = -1


        If skipFileDialog = False Then
            gs_TempDBDir = displayDialog(True)
        Else
            gs_TempDBDir = dbDir
        End If

        'If user has opened a file before and is currently logged in as SUPERVISOR
        'call gf_UserLog and pass it 'LOGOFF'

        'Calling gf_UserLog will write 'Logging off at ####' in the log table.
        'If they select to cancel trying to open a file from the fileOpen dialog
        'BQ needs to log in as supervisor again.

        If gs_TempDBDir <> String.Empty Then
            ' A non-empty connect string means a file was already open, so its user is logged off
            ' first. A cancelled dialog returns an empty path and never reaches this, so nobody is
            ' logged off.
            If mdlMain.gs_ConnectString <> "" Then
                Call gf_UserLog(mdlSecurity.gs_UserID, "LOGOFF")
            End If
            ' The registry is pointed at the chosen file before it is validated. The failure
            ' branches below write back the "SQL" provider, or the previous gs_DBDir for JET.
            Call GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "Database", gs_TempDBDir)
            Call GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "DataProvider", "JET")

            ' These are 255-space output buffers filled by GetDBConnectString. Every value is
            ' trimmed after the call.
            Dim s_ConnectString As String = Space(255), sDBDir As String = Space(255), sLogin As String = Space(255), sPassword As String = Space(255)
            If cnGlobal.State = ConnectionState.Open Then
                cnGlobal.Close()
            End If

            iReturnValue = GetDBConnectString("BQ90", System.Windows.Forms.Application.StartupPath, s_ConnectString, sDBDir, sLogin, sPassword)

            'Trim the returned values.
            s_ConnectString = s_ConnectString.Trim
            sDBDir = sDBDir.Trim
            sLogin = sLogin.Trim
            sPassword = sPassword.Trim

            If iReturnValue = 0 Then
                'Since we call a function with s_ConnectString, it's good to trim it first.
                intRtn = fp_checkValidDB(sDBFile, s_ConnectString.Trim, sDBDir.Trim)

                If intRtn = 0 Then
                    'If the file is valid, first set the Connect String.

                    mdlMain.gs_ConnectString = s_ConnectString
                    ' Set the connect string needed for the data provider for the current db.
                    gs_DataProvider = "JET"
                    mdlGDecl.gs_DBDir = sDBDir.Trim
                    'Remove null characters from the path
                    mdlGDecl.gs_DBDir = mdlGDecl.gs_DBDir.Replace(vbNullChar, "")

                    gp_GetCompanyInfo()

                    Dim iConverted As Integer = 1
                    'Check 60days TimeLock exists or not    
                    lRtnValue = gf_LicKeyCheck60()
                    ' Both 0 and 999 count as a passing time lock. Any other value aborts with 1,
                    ' after the connect string and registry already point at the new file.
                    If Not lRtnValue = 0 And Not lRtnValue = 999 Then
                        MsgBox("BillQuick CheckTimeLock returned the error number " & CStr(lRtnValue), MsgBoxStyle.Critical, "TimeLock Error")
                        fp_OpenAccessDB = 1
                        GoTo proc_exit

                    Else
                        dbSet()

                        ' The status bar's second panel shows company, data file path and user ID.
                        frmMain.DefInstance.sbFrmMain.Items(1).Text = gs_CoName.Trim() & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
                        ' "C:\Data\Co.mdb" gives "C:\Data".
                        gs_directory = IO.Path.GetDirectoryName(gs_DBDir)
                    End If
                Else
                    'If the file is not valid, reset the Connect String to the previous string. 

                    If mdlMain.gs_DataProvider = "SQL" Then
                        Call GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "DataProvider", "SQL")
                    Else
                        Call GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "Database", gs_DBDir.Trim)
                    End If
                    MessageBox.Show("Unable to open Data File " + gs_TempDBDir + vbLf + _
                                   "Not a BillQuick Datafile", "Message", MessageBoxButtons.OK)

                    ' Only the connect string is restored here. gs_DBDir and the other globals
                    ' still hold the previous file's values.
                    mdlMain.gs_ConnectString = s_PrevConnectString

                    fp_OpenAccessDB = 1
                    GoTo proc_exit
                End If
            Else
                If mdlMain.gs_DataProvider = "SQL" Then
                    Call GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "DataProvider", "SQL")
                Else
                    Call GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "Database", gs_DBDir)
                End If
                ' On failure the error message comes back in the sLogin buffer.
                MessageBox.Show("Unable to open Data File " & gs_TempDBDir & vbLf & "Error returned is " & iReturnValue.ToString() & vbLf & "Error Message is " & sLogin, _
                                "Message", MessageBoxButtons.OK)


                fp_OpenAccessDB = 1
                GoTo proc_exit
            End If
        Else
            fp_OpenAccessDB = 1

            GoTo proc_exit
        End If

        fp_OpenAccessDB = 0

PROC_EXIT:
        Exit Function

    End Function

    ''' <summary>
    ''' Sets gi_ForceLogin from the licence count. It also clears every user flag when more
    ''' employees are marked as users than licences allow.
    ''' </summary>
    Sub dbSet()
        Try
            Dim sMsg As String
            Dim iNumOfEmployees As Integer
            Dim iEmployeeCount As Integer

            iNumOfEmployees = CInt(gl_NumOfEMP)

            If gl_BQUsers > 0 Then
                If iNumOfEmployees > gvi_NumOfPaidUsers Then
                    gi_ForceLogin = True
                Else : gi_ForceLogin = False
                End If
            Else
                iEmployeeCount = 0
                ' With no employees marked as users, a login is forced only when employees
                ' outnumber paid licences. Otherwise gi_ForceLogin keeps its earlier value.
                If iNumOfEmployees > gvi_NumOfPaidUsers Then
                    sMsg = "None of the employees are marked as BillQuick users." & vbLf & _
                    "Please mark at least one employee as a BillQuick user." & vbLf & _
                    "BillQuick will require login since there are more employees" & vbLf & _
                    "in the data file than user licenses.  To access data file" & vbLf & _
                    "you can login as 'SUPERVISOR', use password 'SUPERVISOR'."
                    MessageBox.Show(sMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    gi_ForceLogin = True
                End If
            End If

            If gl_BQUsers > gvi_NumOfPaidUsers Then
                ' The reset runs only when a licence key is present. With an empty key, excess
                ' users are left as they are.
                If Not gs_LicKey = "" Then
                    sMsg = "BillQuick has detected that the number of employees marked" & vbLf & _
                    "as users exceeds the authorized user limit. To purchase " & vbLf & _
                    "additional licenses, please call your software vendor." & vbLf & _
                    "BillQuick will reset all employees as non-users. Please login" & vbLf & _
                    "as 'SUPERVISOR'."
                    MessageBox.Show(sMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call gp_cnGlobal(True)
                    ' BQUser holds -1 for true, so this clears every user flag at once.
                    Dim sSql As String = "UPDATE Employee " & _
                                "SET BQUser = 0 " & _
                                "WHERE BQUser = -1;"
                    Dim cmm As New OleDbCommand(sSql, cnGlobal)
                    cmm.ExecuteNonQuery()
                    ' The in-memory count is zeroed to match the table, so later checks see no
                    ' users.
                    gl_BQUsers = 0
                    Application.DoEvents()
                    gi_ForceLogin = True
                    cmm.Dispose()
                End If
            End If
        Catch ex As Exception
            ' Any error, including a failed UPDATE, is passed to gp_ExceptionHandler and not
            ' rethrown.
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Fills one privilege array per module for the current user, using built-in defaults for the
    ''' supervisor and for users with no stored row.
    ''' </summary>
    Sub gp_fillSecurityArrays()
        '++
        ' Name: gp_fillSecurityArrays
        '
        ' Purpose:      This function reads the tblSecurity table, and fills the menu security
        '                   arrays.
        '               Each array will correspond to a toplevel menu tree.
        '
        ' Parameters:   none.
        '
        ' Return results:   none.
        '
        ' Ver or Modified:	1.0
        ' Last Changed:		06/27/96
        '
        ' 96/06/27: Function creation
        '
        ' 97/03/25: for toplevel security setting take in consideration all 4 privileges
        '++
        On Error Resume Next
        Dim iimodule As Short
        Dim bln_isSuper As Boolean
        Dim str2find As String
        Dim i As Integer
        Dim settings As String
        Dim SecPrivSettings As String

        'Check whether supervisor
        str2find = LCase(Trim(gs_UserID))
        ' The check ignores case and surrounding spaces. A supervisor always gets the "S"
        ' defaults, and tblSecurity rows are never read for them.
        If str2find = "supervisor" Then
            bln_isSuper = True
        End If

        If bln_isSuper = True Then
            ' supervisor logged in: ignore values stored in tblSecurity: use defaults
            For iimodule = 0 To BQ_NUM_MODULES - 1
                ' iimodule 0 is the main module, whose string carries the password element
                ' stripped below.
                settings = gf_getDefaultSecuritySettings(gs_UserID, "S", iimodule)   'Default As Full !!
                If iimodule = 0 Then
                    'Strip off the password element
                    If settings.IndexOf("|") <> -1 Then
                        settings = settings.Remove(0, settings.IndexOf("|") + 1)
                    End If
                End If
                gp_SetModuleSettings(iimodule, settings)
            Next iimodule

        Else : ' for other users: read security privileges from the database
            For iimodule = 0 To BQ_NUM_MODULES - 1
                i = gf_getSecuritySettings(iimodule, Trim(gs_UserID), settings, SecPrivSettings)
                If iimodule = 0 Then
                    'Strip off the password element
                    If settings.IndexOf("|") <> -1 Then
                        settings = settings.Remove(0, settings.IndexOf("|") + 1)
                    End If
                End If
                ' Zero means a row was found. Any other value falls back to the "H" defaults,
                ' which hide the module.
                If i = 0 Then   'found
                    Dim sDefaultSec As String = gf_getDefaultSecuritySettings(gs_UserID, "S", iimodule)
                    ' This call is overwritten by the one below, which passes the padded string.
                    gp_SetModuleSettings(iimodule, settings)
                    ' A stored string shorter than the default is padded with the default's tail,
                    ' so privileges missing from the table take the default. For example, "1|0|"
                    ' with default "1|1|1|1|" becomes "1|0|1|1|". This works only if both strings
                    ' share the same character layout.
                    If settings.Length < sDefaultSec.Length Then
                        settings = settings & sDefaultSec.Substring(settings.Length)
                    End If
                    gp_SetModuleSettings(iimodule, settings)
                Else    ' not found: hidden
                    settings = gf_getDefaultSecuritySettings(gs_UserID, "H", iimodule)
                    gp_SetModuleSettings(iimodule, settings)
                End If
            Next iimodule
        End If
    End Sub
    ''' <summary>
    ''' Stores one module's "|"-separated privilege string into the array for that module id. An id
    ''' matching no case changes nothing.
    ''' </summary>
    Sub gp_SetModuleSettings(ByVal intModuleID As Integer, ByVal settings As String)
        '++
        ' Name: gp_SetModuleSettings
        '
        ' Purpose: set security module settings: puts settings into array for top menu
        '
        ' Parameters:   intModuleID: yd number of the module
        '                       settings: (string) new settings
        '
        ' Return results:   none
        '
        ' Ver or Modified:	1.0
        '
        ' 97/04/24: Function creation
        '++
        Dim bNumber As Byte
        ' any access level is able to save settings

        On Error Resume Next
        ' A trailing "|" is forced so the padding below also fills a last empty slot. It also
        ' means Split always yields a final empty element: "1|0|" splits into "1", "0" and "".
        If (Not settings.EndsWith("|")) Then
            settings = settings & "|"
        End If
        ' Replace does not rescan its own output, so one pass turns "|||" into "|1||". The second
        ' pass gives "|1|1|". Every empty slot between separators becomes "1".
        settings = settings.Replace("||", "|1|").Replace("||", "|1|")

        Select Case intModuleID
            Case gi_module_main       'module yd of the module
                gi_MainSec = settings.Split(CChar("|"))
            Case gi_module_activity       'module yd of the module
                gi_ActivitySec = settings.Split(CChar("|"))
            Case gi_module_billingschedule      'module yd of the module
                gi_BillingScheduleSec = settings.Split(CChar("|"))
            Case gi_module_archiveRestore     'module yd of the module
                gi_ArchiveRestoreSec = settings.Split(CChar("|"))
            Case gi_module_billReview      'module yd of the module
                gi_BillReviewSec = settings.Split(CChar("|"))
            Case gi_module_budget      'module yd of the module
                gi_BudgetSec = settings.Split(CChar("|"))
            Case gi_module_client        'module yd of the module
                gi_ClientSec = settings.Split(CChar("|"))
            Case gi_module_company       'module yd of the module
                gi_CompanySec = settings.Split(CChar("|"))
            Case gi_module_timeentry      'module yd of the module
                gi_TimeEntrySec = settings.Split(CChar("|"))
            Case gi_module_employee       'module yd of the module
                gi_EmployeeSec = settings.Split(CChar("|"))
            Case gi_module_explog      'module yd of the module
                gi_ExpLogSec = settings.Split(CChar("|"))
            Case gi_module_feesched     'module yd of the module
                gi_FeeScheduleSec = settings.Split(CChar("|"))
            Case gi_module_feeschedexp     'module yd of the module
                gi_FeeScheduleExpSec = settings.Split(CChar("|"))
            Case gi_module_invoicespayments      'module yd of the module
                gi_InvRevSec = settings.Split(CChar("|"))
            Case gi_module_payment    'module yd of the module
                gi_PaymentSec = settings.Split(CChar("|"))
            Case gi_module_preferences      'module yd of the module
                gi_PreferencesSec = settings.Split(CChar("|"))
            Case gi_module_project     'module yd of the module
                ' This third pass applies only to the project module. After the two passes above
                ' it finds no "||" left.
                settings = settings.Replace("||", "|1|")
                gi_ProjectSec = settings.Split(CChar("|"))
            Case gi_module_reportsstandard      'module yd of the module
                gi_ReportsMenuStandardSec = settings.Split(CChar("|"))
            Case gi_module_reportscustom      'module yd of the module
                gi_ReportsMenuCustomSec = settings.Split(CChar("|"))
            Case gi_module_reports      'module yd of the module
                gi_ReportsSec = settings.Split(CChar("|"))
            Case gi_module_settings      'module yd of the module
                gi_SettingsSec = settings.Split(CChar("|"))
            Case gi_module_expensecode      'module yd of the module
                gi_ExpenseCodeSec = settings.Split(CChar("|"))
            Case gi_module_utilities      'module yd of the module
                gi_UtilitiesSec = settings.Split(CChar("|"))
            Case gi_module_timer      'module yd of the module
                gi_TimerSec = settings.Split(CChar("|"))
            Case gi_module_import      'module yd of the module
                gi_ImportSec = settings.Split(CChar("|"))
            Case gi_module_export   'module yd of the module
                gi_ExportSec = settings.Split(CChar("|"))
            Case gi_module_reminder   'module yd of the module
                gi_ReminderSec = settings.Split(CChar("|"))
            Case gi_module_search   'module yd of the module
                gi_SearchSec = settings.Split(CChar("|"))
            Case gi_module_security   'module yd of the module
                gi_SecuritySec = settings.Split(CChar("|"))
            Case gi_module_vendor   'module yd of the module
                gi_VendorSec = settings.Split(CChar("|"))
            Case gi_module_CustomLabels   'module yd of the module
                gi_CustomLabelsSec = settings.Split(CChar("|"))
            Case gi_module_ProjectControl   'module yd of the module
                gi_ProjectControlSec = settings.Split(CChar("|"))
            Case gi_module_Quickbooks   'module yd of the module
                gi_QuickBooksSec = settings.Split(CChar("|"))
            Case gi_module_Estimate   'module yd of the module
                gi_EstimateSec = settings.Split(CChar("|"))
            Case gi_module_DocManagement   'module yd of the module
                gi_DocManagementSec = settings.Split(CChar("|"))
            Case gi_module_LogView   'module yd of the module
                gi_LogViewerSec = settings.Split(CChar("|"))
            Case gi_module_CurrencyMultiplier
                gi_CurrencyMultiplierSec = settings.Split(CChar("|"))
            Case gi_module_Message   'module yd of the module
                gi_MessageSec = settings.Split(CChar("|"))
            Case gi_module_terms
                gi_TermsSec = settings.Split(CChar("|"))
            Case gi_module_retainerhistory
                gi_RetainerHistorySec = settings.Split(CChar("|"))
            Case gi_module_AutoComplete
                gi_AutoCompleteSec = settings.Split(CChar("|"))
            Case gi_module_CreditMemo
                gi_CreditMemoSec = settings.Split(CChar("|"))
            Case gi_module_ProjectJournal
                gi_ProjectJournalSec = settings.Split(CChar("|"))
            Case gi_module_Navigator
                gi_NavigatorSec = settings.Split(CChar("|"))
            Case gi_module_PurchaseOrder
                gi_PurchaseOrder = settings.Split(CChar("|"))
            Case gi_module_ChartOfAccounts
                gi_ChartOfAccounts = settings.Split(CChar("|"))
            Case gi_module_VendorBill
                gi_VendorBillSec = settings.Split(CChar("|"))
        End Select
    End Sub

End Module
