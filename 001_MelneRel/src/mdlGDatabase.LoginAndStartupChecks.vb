Partial Module mdlGDatabase

    ''' <summary>
    ''' Decides a login by comparing the typed password with the one stored for UserID, ignoring
    ''' case. A record with a pipe also sets gs_MainSecurityString on success. If the settings
    ''' lookup fails it returns False with no message, a wrong password returns False with a
    ''' message, and any exception is reported and returns False.
    ''' </summary>
    Public Function checkLogin(ByVal UserID As String, ByVal tempPassword As String) As Boolean
        ' checks to see if the user entered the correct password.
        '  1. if not return false (login fails)
        '  2. if yes, get/set the security string to that of the
        '     user's permissions
        ' The permission string will now be found in
        ' "gs_MainSecurityString"
        ' UserID parameter passed by LogIn form
        Dim li_SecurityFunction As Integer = 0
        Dim ls_AllMainPermissions As String
        Dim ls_SecurityString As String
        Dim li_findPipe As Int32
        Dim ls_Password As String
        Try
            ' The global gs_UserID, not the UserID argument, decides whether gb_SecurityOn is
            ' refreshed; when the global user is the supervisor the flag keeps its previous value.
            If gs_UserID.ToUpper <> "SUPERVISOR" Then gb_SecurityOn = isSecurityOn()

            ' A return of 0 from gf_getSecuritySettings is taken as success; ls_AllMainPermissions
            ' then holds the stored record, with the password part before the first pipe and the
            ' permission flags after it.
            If gf_getSecuritySettings(li_SecurityFunction, UserID, ls_AllMainPermissions, ls_SecurityString) = 0 Then
                li_findPipe = ls_AllMainPermissions.IndexOf("|")
                If li_findPipe <> -1 Then
                    ' For a record "abc|1|0|1", "abc" is decrypted and compared with the typed
                    ' password, and on a match gs_MainSecurityString becomes "|1|0|1", keeping its
                    ' leading pipe.
                    ls_Password = DoDecrypt(ls_AllMainPermissions.Substring(0, li_findPipe))
                    If UCase(ls_Password) = UCase(tempPassword) Then
                        gs_MainSecurityString = ls_AllMainPermissions.Remove(0, ls_AllMainPermissions.IndexOf("|"))
                        If UserID.Trim.ToUpper <> "SUPERVISOR" Then
                            gs_MainSecurityString = gs_MainSecurityString
                        Else
                            ' The supervisor gets this fixed string with every flag set to 1,
                            ' whatever flags are stored.
                            gs_MainSecurityString = "|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                        End If
                        Return True
                    Else
                        Dim s As New String("")
                        s &= "You have entered an invalid User ID or " & vbCrLf
                        s &= "password. Please re-enter your information," & vbCrLf
                        s &= "or contact your System Administrator."
                        MessageBox.Show(s, "Login Failed!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Return False
                    End If
                Else
                    ' A record with no pipe is all password; a match returns True without touching
                    ' gs_MainSecurityString, so it keeps whatever value it already had.
                    ls_Password = DoDecrypt(ls_AllMainPermissions)
                    If UCase(ls_Password) = UCase(tempPassword) Then
                        Return True
                    Else
                        Dim s As New String("")
                        s &= "You have entered an invalid User ID or " & vbCrLf
                        s &= "password. Please re-enter your information," & vbCrLf
                        s &= "or contact your System Administrator."
                        MessageBox.Show(s, "Login Failed!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Return False
                    End If
                End If

            Else
                ' No message is shown here; the caller only sees False.
                Return False

            End If

        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Loads the hot-list menu entries and the company's name, address and tax fields into globals,
    ''' then counts employees. The company fields are emptied first, so a missing Company row leaves
    ''' them blank, and if several rows exist the last one read wins.
    ''' </summary>
    Public Sub gp_GetCompanyInfo()
        '***********************************************
        ' Get Company information from the company table
        '***********************************************
        Dim rsCom As OleDb.OleDbDataReader
        ' The shared connection is opened before the command below is bound to cnGlobal.
        gp_cnGlobal(True)

        Dim sSQLCom As New OleDb.OleDbCommand("SELECT * FROM Company;", cnGlobal)
        Dim l_ReturnValue As Object
        With frmMain.DefInstance
            Try
                ' Up to four recent files are read from registry preferences; a blank entry leaves
                ' its menu item as it was.
                gs_hotfile(1) = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "HOT_FILE1")
                gs_hotfile(2) = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "HOT_FILE2")
                gs_hotfile(3) = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "HOT_FILE3")
                gs_hotfile(4) = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "HOT_FILE4")

                ' BeginUpdate is paired with the EndUpdate in the Finally block, so the menu
                ' resumes drawing even when reading fails.
                .MainMenu.BeginUpdate()
                Application.DoEvents()
                If Trim(gs_hotfile(1)) <> "" Then
                    ' The caption is shortened by GetCompactPath with a limit of 34, while the Tag
                    ' keeps the full trimmed path for opening the file.
                    .MainMenu.Tools("mnuFileHotlist1").SharedProps.Caption = GetCompactPath(gs_hotfile(1).Trim, 34)
                    .MainMenu.Tools("mnuFileHotlist1").SharedProps.Visible = True
                    .MainMenu.Tools("mnuFileHotlist1").SharedProps.Tag = gs_hotfile(1).Trim
                End If
                If Trim(gs_hotfile(2)) <> "" Then
                    .MainMenu.Tools("mnuFileHotlist2").SharedProps.Caption = GetCompactPath(gs_hotfile(2).Trim, 34)
                    .MainMenu.Tools("mnuFileHotlist2").SharedProps.Visible = True
                    .MainMenu.Tools("mnuFileHotlist2").SharedProps.Tag = gs_hotfile(2).Trim
                End If
                If Trim(gs_hotfile(3)) <> "" Then
                    .MainMenu.Tools("mnuFileHotlist3").SharedProps.Caption = GetCompactPath(gs_hotfile(3).Trim, 34)
                    .MainMenu.Tools("mnuFileHotlist3").SharedProps.Visible = True
                    .MainMenu.Tools("mnuFileHotlist3").SharedProps.Tag = gs_hotfile(3).Trim
                End If
                If Trim(gs_hotfile(4)) <> "" Then
                    .MainMenu.Tools("mnuFileHotlist4").SharedProps.Caption = GetCompactPath(gs_hotfile(4).Trim, 34)
                    .MainMenu.Tools("mnuFileHotlist4").SharedProps.Visible = True
                    .MainMenu.Tools("mnuFileHotlist4").SharedProps.Tag = gs_hotfile(4).Trim
                End If

                gs_CoName = ""
                gs_CoAddress = ""
                gs_CoAddress2 = ""
                gs_CoCity = ""
                gs_CoEmail = ""
                gs_CoState = ""
                gs_CoFax = ""
                gs_CoPhone = ""
                gs_CoZip = ""

                gs_MainExpenseTax = ""
                gs_MainServiceTax = ""

                rsCom = sSQLCom.ExecuteReader
                While rsCom.Read
                    ' Appending "" turns a DBNull column into an empty string instead of raising
                    ' an error.
                    gs_CoName = rsCom("CoName") & "" & ""
                    gs_CoAddress = rsCom("CoAddress") & "" & ""
                    gs_CoAddress2 = rsCom("CoAddress2") & ""
                    gs_CoCity = rsCom("CoCity") & ""
                    gs_CoEmail = rsCom("CoEmail") & ""
                    gs_CoState = rsCom("CoState") & ""
                    gs_CoFax = rsCom("CoFax") & ""
                    gs_CoPhone = rsCom("CoPhone") & ""
                    gs_CoZip = rsCom("CoZip") & ""

                    gs_MainExpenseTax = rsCom("MainExpenseTax") & ""
                    gs_MainServiceTax = rsCom("MainServiceTax") & ""
                End While

            Catch ex As System.Exception
                gp_ExceptionHandler(ex, False, True)
                ' Clearing the name on failure sends gf_LicKeyCheck60 down its empty-name path
                ' later.
                gs_CoName = ""
            Finally
                ' The reader must be closed before the same command is reused for the counts
                ' below.
                If rsCom IsNot Nothing AndAlso Not rsCom.IsClosed Then
                    rsCom.Close()
                    rsCom = Nothing
                End If

                .MainMenu.EndUpdate()
                Application.DoEvents()
            End Try
        End With
        Try

            ' Both counts reuse sSQLCom with new CommandText; a MySQL provider goes through
            ' MySQLExecuteScalar instead.
            Select Case UCase(gs_DataProvider)
                Case "MYSQL"
                    gl_BQUsers = MySQLExecuteScalar("SELECT EmployeeID FROM Employee WHERE Employee.BQUser = -1;")
                Case Else
                    sSQLCom.CommandText = "SELECT COUNT(EmployeeID) FROM Employee WHERE (Employee.BQUser = -1);"
                    l_ReturnValue = sSQLCom.ExecuteScalar

                    ' ExecuteScalar gives Nothing when no row comes back, so gl_BQUsers then keeps
                    ' its previous value; a negative result is clamped to 0.
                    If l_ReturnValue IsNot Nothing Then
                        gl_BQUsers = l_ReturnValue
                    End If

                    If gl_BQUsers < 0 Then gl_BQUsers = 0
            End Select

            Select Case UCase(gs_DataProvider)
                Case "MYSQL"
                    gl_NumofEmp = MySQLExecuteScalar("SELECT Employee.EmployeeID FROM Employee WHERE (IsSub <> -1) OR (IsSub IS NULL);")
                Case Else
                    ' Employees whose IsSub is anything but -1, including NULL, are counted.
                    sSQLCom.CommandText = "SELECT Count(Employee.EmployeeID) FROM Employee WHERE (IsSub <> -1) OR (IsSub IS NULL);"
                    l_ReturnValue = sSQLCom.ExecuteScalar

                    ' Nothing or DBNull leaves gl_NumofEmp unchanged; otherwise the count is
                    ' stored and then clamped at 0.
                    If l_ReturnValue IsNot Nothing And Not IsDBNull(l_ReturnValue) Then
                        gl_NumofEmp = l_ReturnValue
                    End If
                    If gl_NumofEmp < 0 Then gl_NumofEmp = 0
            End Select

        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
            ' After the handler, the stack trace is shown in a second box.
            MessageBox.Show(ex.StackTrace)
        Finally
            ' The command is disposed here; the reader from the first block was already closed in
            ' its own Finally.
            sSQLCom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether security is enabled by reading the supervisor's record: the first character
    ''' after the first pipe is the switch, so "pw|1|..." gives True and "pw|0|..." gives False. A
    ''' record with no pipe, a pipe as the last character (Substring then throws and the exception
    ''' is caught) or any other exception gives False.
    ''' </summary>
    Public Function isSecurityOn() As Boolean
        'this function will check if the current session of work is subject to
        'security settings or not.
        'this function is also dependent upon how well programed the security is
        'however, one will have to expect that all security checkings will be
        'taking place in the function
        '1 = ON   0 = OFF
        Dim ls_SecurityName As String
        Dim li_SecurityFunction As Integer
        Dim ls_SecurityString As String
        Dim ls_AllMainPermissions As String
        Dim li_findPipe As Int32
        Dim ls_Localdefault As String

        li_SecurityFunction = 0
        ls_SecurityName = "SUPERVISOR"
        Try
            ' When reading fails, a default supervisor record is written instead, and security
            ' counts as off whether or not that write works.
            If gf_getSecuritySettings(li_SecurityFunction, ls_SecurityName, ls_AllMainPermissions, ls_SecurityString) = 0 Then
                'If the find pipe specifier cannot be found in the
                'ls_AllMainPermissions string, don't proceed
                'Return false for security on
                li_findPipe = ls_AllMainPermissions.IndexOf("|")
                If li_findPipe < 0 Then
                    Return False
                End If

                'Find the string starting at the pipe found in the
                'ls_AllMainPermissions string variable and up
                'to the first character to the right of the pipe
                Select Case ls_AllMainPermissions.Substring(li_findPipe + 1, 1)
                    Case 1
                        Return True
                    Case Else
                        Return False
                End Select
            Else
                'since we already know that the call to gf_getSecuritySettings
                'failed, we can reuse the parms as return values only
                ls_SecurityString = Space(255)
                ' ls_Localdefault is the default supervisor record; ls_SecurityString, pre-filled
                ' with 255 spaces, is passed along and its content is shown in the message when
                ' the write returns non-zero.
                ls_Localdefault = gf_getDefaultSecuritySettings("SUPERVISOR", "S", 0)

                If gf_setSecuritySettings(li_SecurityFunction, ls_SecurityName, ls_Localdefault, ls_SecurityString) = 0 Then
                    Return False
                Else
                    MessageBox.Show("Error Occurred! " & ls_SecurityString, "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Return False
                End If
            End If

        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Finishes opening a chosen data file. It validates the file, sets the provider globals, loads
    ''' company data and shows the main form with its toolbar disabled. It then checks the license
    ''' and edition before reading the report folder, invoice names, last invoice number and schema.
    ''' It returns a non-zero fp_checkValidDB code unchanged, 5 when the license or edition rules
    ''' refuse the file, and 0 otherwise.
    ''' </summary>
    Public Function gf_AfterConnection60(ByRef ObjSplash As frmSplash, ByVal strDBPath As String, ByVal strConnStr As String) As Integer

        Dim i As Int16

        ObjSplash.Show()
        ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)
        Application.DoEvents()
        strConnStr = strConnStr.Trim

        Dim ls_Temp As String = String.Empty
        ' fp_checkValidDB receives the trimmed connection string and path; ls_Temp is passed in
        ' empty.
        Dim li_Return As Integer = fp_checkValidDB(ls_Temp, strConnStr, strDBPath.Trim)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' -1 => Error
        ''  1 => Duplicate file chosen. Abort
        '' -2 => File chosen not BQ file. Abort
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If li_Return <> 0 Then
            Return li_Return
        Else
            ' A path with ".mdb" anywhere after its first character is treated as an Access file;
            ' anything else is taken as a server database whose details come from the registry.
            If strDBPath.IndexOf(".mdb") > 0 Then
                'The "mdb" extension has been found in the string
                gs_DataProvider = "JET"
                gs_ConnectString = strConnStr
                gs_DBDir = strDBPath.Trim
                ' Embedded null characters are removed before the path is split into folder and
                ' file name.
                gs_DBDir = gs_DBDir.Replace(vbNullChar, "")

                gs_directory = IO.Path.GetDirectoryName(gs_DBDir)
                gs_DBName = Dir(gs_DBDir)
            Else
                '---- first time here set the data entries,
                gs_DataProvider = GetRegistrySettings.gf_GetRegSetting("BQ90", "", "DataProvider", "")
                gs_ConnectString = strConnStr
                gs_InitialCatalog = GetRegistrySettings.gf_GetRegSetting("BQ90", "", "InitialCatalog", "")
                gs_DataSource = GetRegistrySettings.gf_GetRegSetting("BQ90", "", "DataSource", "")
                ' For a server, gs_DBDir holds display text such as "Books at Server1", which
                ' gp_FinalSettings later puts in the status bar.
                gs_DBDir = gs_InitialCatalog & " at " & gs_DataSource
            End If

            '--- set Help File
            gsHelpFilePath = AppPath & "\BILLQUICK9.chm"

            ObjSplash.pbLoad.Value = 10
            ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)

            '----- show main form and disable it until the database is open
            Forms = New FormsCollection()
            '---- get company info from the company table
            gp_GetCompanyInfo()
            ' Company data has to be loaded before gf_LicKeyCheck60, which checks against
            ' gs_CoName.
            ObjSplash.pbLoad.Value = 20
            ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)

            fp_writeHotList()

            frmMain.DefInstance.Show()
            Application.DoEvents()
            '----- Disable the forms
            For i = 0 To frmMain.DefInstance.MainMenu.Toolbars(1).Tools.Count - 1
                ' Every tool on toolbar index 1 is disabled here, so the main form can't be used
                ' while opening continues.
                frmMain.DefInstance.MainMenu.Toolbars(1).Tools(i).SharedProps.Enabled = False
            Next i
            ObjSplash.pbLoad.Value = 30
            ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)

            ' The splash is hidden and taken off the top of the window order during the license
            ' check, then shown again.
            ObjSplash.TopMost = False
            ObjSplash.Visible = False
            li_Return = gf_LicKeyCheck60()
            ObjSplash.Visible = True

            ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)

            'If not licensed not allow to open database
            ObjSplash.pbLoad.Value = 40
            ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)


            ' A non-zero license result stops here with 5, which gf_IfNotValidDB treats as a
            ' reason to quit.
            If li_Return = 0 Then
                gp_cnGlobal(True)

                ' Edition rules for server files: BAS refuses any server database, PRO and LITE
                ' refuse only when gf_GetSQLFlavor reports "SQL", and other flavors such as ENT
                ' pass. A refusal closes the shared connection before returning 5.
                If gs_DataProvider <> "JET" Then
                    Select Case gs_ProdFlavor
                        Case "BAS"
                            Dim ls_Msg As String

                            ls_Msg = "BillQuick was not able to open your data file bacause" & vbCrLf
                            ls_Msg = ls_Msg & "you are not licensed to open a database on a SQL Server. If" & vbCrLf
                            ls_Msg = ls_Msg & "you would like to upgrade your license to BillQuick Professional or" & vbCrLf
                            ls_Msg = ls_Msg & "Enterprise edition, please contact your software vendor or call 800-555-0100" & vbCrLf & vbCrLf
                            MsgBox(ls_Msg, MsgBoxStyle.Information, "Message")
                            gp_cnGlobal(False)
                            Return 5

                        Case "PRO", "LITE"
                            If gf_GetSQLFlavor(cnGlobal) = "SQL" Then
                                Dim ls_Msg As String

                                ls_Msg = "BillQuick was not able to open your data file bacause" & vbCrLf
                                ls_Msg = ls_Msg & "you are not licensed to open a database on a SQL Server. If" & vbCrLf
                                ls_Msg = ls_Msg & "you would like to upgrade your license to BillQuick Enterprise edition," & vbCrLf
                                ls_Msg = ls_Msg & "please contact your software vendor or call 800-555-0100" & vbCrLf & vbCrLf
                                MsgBox(ls_Msg, MsgBoxStyle.Information, "Message")
                                gp_cnGlobal(False)
                                Return 5
                            End If

                    End Select
                End If

                ObjSplash.BringToFront()
                ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)

                '----- set default report directory & default inv names
                gp_GetReportDir()
                frmSettings.gp_GetDefInvNames()

                ObjSplash.pbLoad.Value = 50
                ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)

                '----- read gl_LastInvNum, the global last invoice number
                gp_GetLastInvNum(-1)

                ObjSplash.pbLoad.Value = 60
                ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)

                '----- check for tables and fields
                dbSet()

                ObjSplash.pbLoad.Value = 70
                ObjSplash.Invalidate(New Rectangle(0, 0, ObjSplash.Width, ObjSplash.Height), True)
                Application.DoEvents()


                ' The Lite notice appears when exactly one paid user is set and a license key
                ' exists; gf_LicKeyCheck60 raises a zero count to 1.
                If gvi_NumOfPaidUsers = 1 And gs_LicKey <> "" Then
                    Dim ls_Msg As String
                    ls_Msg = "You are using BillQuick Lite, a FREE version of BillQuick. Many" & vbCrLf
                    ls_Msg = ls_Msg & "standard features of BillQuick are not available in BillQuick Lite." & vbCrLf
                    ls_Msg = ls_Msg & "If you would like to purchase a complete version of BillQuick, please" & vbCrLf
                    ls_Msg = ls_Msg & "call 310-555-0142 or visit us on-line: www.billing-vendor.example." & vbCrLf & vbCrLf
                    ls_Msg = ls_Msg & "BillQuick is a powerful Billing Software developed by CyveNor Inc.," & vbCrLf
                    ls_Msg = ls_Msg & "a California based software development company. If you like BillQuick," & vbCrLf
                    ls_Msg = ls_Msg & "please pass it on to your friends." & vbCrLf & vbCrLf
                    MessageBox.Show(ls_Msg, "BillQuick Lite Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                Return 5
            End If
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Sets the product flavor, paid-user count and evaluation flag from the time-lock check. It
    ''' returns 0 when opening may go on, or the time-lock code otherwise.
    ''' </summary>
    Public Function gf_LicKeyCheck60() As Integer
        Dim li_Temp As Integer
        Dim li_Return As Integer

        '   First check the Lickey key they have in
        'the hopes that we will see users that are paying for the current version.
        If gs_CoName <> "" Then
            ' The gf_CheckTimeLock result in li_Temp decides the outcome; the gf_CheckLicensing
            ' result kept in li_Return is never what this function returns.
            li_Return = gf_CheckLicensing(gs_CoName, "BQ08", "BillQuick", "2008V900")
            li_Temp = gf_CheckTimeLock(gs_CoName, gs_ProdCode, gs_ProdName, "2008V900")
        Else
            ' With no company name, li_Temp stays at its default 0, so Case 0 below still runs and
            ' sets gb_InEvalMode back to False.
            gb_InEvalMode = True
            li_Return = 0
        End If

        'Now take the appropriate action for the correct license key
        Select Case li_Temp
            Case 0
                '   If we found out that the client has paid for the current version.
                '   We simply have to add them to their respective version of BillQuick
                ' Licensing.
                li_Return = gf_CheckLicensing(gs_CoName, "BQ08", "BillQuick", "2008V900")
                ' A paid count of 0 is raised to 1, so later checks see at least one user.
                If gvi_NumOfPaidUsers = 0 Then
                    gvi_NumOfPaidUsers = 1
                End If
                gb_InEvalMode = False
                Return 0

            Case 999
                ' Codes 999 and 1000 are handled the same way: enterprise flavor in evaluation
                ' mode, with 5 paid users when none were set.
                If gvi_NumOfPaidUsers = 0 Then
                    gvi_NumOfPaidUsers = 5
                End If
                gs_ProdFlavor = "ENT"
                gs_ProdCode = "BQ08E"
                gs_ProdName = "BillQuick"
                gb_InEvalMode = True
                Return 0

            Case 1000
                If gvi_NumOfPaidUsers = 0 Then
                    gvi_NumOfPaidUsers = 5
                End If
                gs_ProdFlavor = "ENT"
                gs_ProdCode = "BQ08E"
                gs_ProdName = "BillQuick"
                gb_InEvalMode = True
                Return 0

            Case Else
                gb_InEvalMode = True
                ' Any other code is passed back, and gf_AfterConnection60 turns it into 5.
                Return li_Temp

        End Select

    End Function

    ''' <summary>
    ''' Shows the start dialog with the splash hidden and runs the chosen create, open or sample
    ''' action, returning that action's result. Cancel gives 1, and an option outside 1 to 11 gives
    ''' 0 with nothing done.
    ''' </summary>
    Public Function gf_FiveOptionDialog(ByRef objSplash As frmSplash) As Integer
        'This function will go through the user's selection about opening or 
        ' creating a new file.
        'Nothing in this function should cause an error in this part of the app

        objSplash.Visible = False
        Dim li_CreateOpenOption As Integer = 0
        Dim gf_objOptionDlg As New frmOptionDlg()
        gf_objOptionDlg.TopMost = True
        gf_objOptionDlg.ShowDialog()

        If gf_objOptionDlg.OkPressed Then
            ' Confirming the dialog sets the session to the supervisor account and its database
            ' password before any file is created or opened.
            gs_UserID = "SUPERVISOR"
            gs_DBPwd = "admin"
            'this should be the only place where we have to confirm for the 
            'datafile to open itself
            '---------------------------------
            'select the correct options
            Select Case gf_objOptionDlg.SelectedOption
                ' Options 1 to 5 create a new file (Access, then MSDE, SQL, MySQL, Oracle), and 6
                ' to 10 open an existing one in the same order; only the Access choices set
                ' gs_DataProvider here.
                Case 1
                    gs_DataProvider = "JET"
                    li_CreateOpenOption = fp_createNewAccessFile()
                Case 2
                    li_CreateOpenOption = fp_createNewFile("MSDE")
                Case 3
                    li_CreateOpenOption = fp_createNewFile("SQL")
                Case 4
                    li_CreateOpenOption = fp_createNewFile("MYSQL")
                Case 5
                    li_CreateOpenOption = fp_createNewFile("ORACLE")
                Case 6
                    gs_DataProvider = "JET"
                    li_CreateOpenOption = fp_OpenAccessDB(False, "")
                Case 7
                    li_CreateOpenOption = fp_openDB("MSDE")
                Case 8
                    li_CreateOpenOption = fp_openDB("SQL")
                Case 9
                    li_CreateOpenOption = fp_openDB("MYSQL")
                Case 10
                    li_CreateOpenOption = fp_openDB("ORACLE")
                Case 11
                    ' The sample company name is passed upper-cased, as picked in the combo box.
                    li_CreateOpenOption = gf_OpenSampleCompanyFile(gf_objOptionDlg.cmbSampleCompany.Text.ToUpper)
            End Select
        Else
            'The user did not have the right choices or said "CANCEL"
            li_CreateOpenOption = 1
        End If

        ' The dialog is disposed only after its choice has been read, and the splash is restored
        ' for the steps that follow.
        gf_objOptionDlg.Dispose()
        objSplash.Visible = True
        objSplash.Invalidate(New Rectangle(0, 0, objSplash.Width, objSplash.Height), True)

        Return li_CreateOpenOption

    End Function

    ''' <summary>
    ''' Keeps offering the start dialog until a usable file is opened or the user quits. It returns
    ''' 1 to quit; otherwise it reaches its end with no Return, which yields the Integer default 0.
    ''' </summary>
    Public Function gf_IfNotValidDB(ByRef ObjSplash As frmSplash) As Integer
        Dim li_Response As Integer
        'Return: 1 - quit program
        '        2 - select new dbase path
        Dim li_CreateOpenOption As Integer = 0

        '----- Display a message to ask if user wants to set user as sup. or create a new directory
        li_CreateOpenOption = gf_FiveOptionDialog(ObjSplash)
        ' A 2 from the dialog reopens it through a recursive call; any other non-zero choice,
        ' including Cancel's 1, means quit.
        If li_CreateOpenOption <> 0 Then
            If li_CreateOpenOption = 2 Then
                Return gf_IfNotValidDB(ObjSplash)
            Else
                Return 1
            End If
        Else
            If li_CreateOpenOption = 0 Then
                ' JET passes the file path; other providers pass gs_InitialCatalog, which
                ' gf_AfterConnection60 treats as a server database unless it contains ".mdb".
                If gs_DataProvider = "JET" Then
                    li_Response = gf_AfterConnection60(ObjSplash, gs_DBDir, gs_ConnectString)
                Else
                    li_Response = gf_AfterConnection60(ObjSplash, gs_InitialCatalog, gs_ConnectString)
                End If

                '--- if the File is Licensed then Quit the Program, if the 
                ' License key is corrupted then open the file
                ' anyway, because at this point, if a valid ,mdb
                ' has been chosen, the file will remained licensed.
                If li_Response = 2 Or li_Response = 3 Or li_Response = 5 Then
                    ' Codes 2, 3 and 5 (5 being the license or edition refusal) tear down the
                    ' splash and main form and quit.
                    ObjSplash.Dispose()
                    ObjSplash.Close()      'at this point the splash form is in invisbile state
                    'thus by just disposing it it will generate error
                    frmMain.DefInstance.Dispose()
                    Return 1
                ElseIf li_Response = 1 Or li_Response = 4 Then
                    ' Codes 1 and 4 show this message and then restart the dialog; codes 6 and 7
                    ' below restart it silently.
                    Dim s As New String("")
                    s &= "BillQuick cannot open your data file. It is" & vbLf
                    s &= "either Corrupt or not a proper BillQuick Datafile" & vbLf
                    MessageBox.Show(s, "Message", MessageBoxButtons.OK)
                    Return gf_IfNotValidDB(ObjSplash)
                ElseIf li_Response = 6 Or li_Response = 7 Then
                    Return gf_IfNotValidDB(ObjSplash)
                End If

                ' Any other code, including 0 and the negative codes from fp_checkValidDB, falls
                ' through to the end; only 0 hides the splash.
                If li_Response = 0 Then
                    ObjSplash.Visible = False
                End If
            End If
        End If
    End Function
End Module
