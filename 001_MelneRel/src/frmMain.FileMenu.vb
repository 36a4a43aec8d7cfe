' Routes clicks from the main toolbar to actions chosen by the clicked tool's Key string:
' creating, opening, upsizing and switching databases, logging in, security, registration,
' updates, the log viewer and an external executable. The database-switching paths follow one
' pattern. They save the current connection string, database path, provider and status-bar
' caption, then close open child forms and open the new data. They then run gp_SecurityCheck and,
' if the login fails, put the saved values back. After a switch, the same refresh calls reload the
' toolbar, report directory, invoice names, last invoice number and custom labels, and open the
' navigator if it is not loaded. The state moves through shared globals such as gs_ConnectString,
' gs_DBDir, gs_DataProvider and gb_LoginFailed, which the called routines read and set, so the
' order of these calls matters.
Option Strict Off
Option Explicit On
Imports BQUserManagment90

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds query text built inside the handler; in this file only the registration branch assigns
	''' it.
	''' </summary>
	Private sSQL As String
	
    ''' <summary>
    ''' Tool keys not matched by any Case fall through with no action.
    ''' </summary>
    Public Sub mnuFile(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' While fb_IgnoreToolClick is True, every click is dropped, whatever the key.
        If fb_IgnoreToolClick Then Exit Sub
        Select Case e.Tool.Key
            Case "kBQTS"
                gp_BQTSWizLaunch()
            Case "mnuEditFind"
                gp_LoadSearchScreen("PROJECT")
            Case "mnuNewAccDB"
                ' The wait cursor covers closing the forms and creating the file, and is reset
                ' before the navigator and company form are handled.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                sbFrmMain.Items(0).Text = ""
                fp_CloseOpenForms()
                fp_createNewAccessFile()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' The default navigator is loaded only if it is not already open, and an open
                ' company form is then brought in front of it.
                If Not IsLoaded(fp_GetDefaultNavigator, False) Then fp_LoadNavigator(fp_GetDefaultNavigator, "")
                If IsLoaded("frmCompany", False) Then frmCompany.DefInstance.BringToFront()
            Case "mnuNewSSDB"
                ' The server and desktop-engine items both go through NewDatabase with "SQL".
                NewDatabase("SQL")
            Case "mnuNewMSDEDB"
                NewDatabase("SQL")
            Case "mnuNewMYSQLDB"
                MsgBox("This feature is not available in the current version", MsgBoxStyle.Information, "Message")
            Case "mnuNewOracleDB"
                MsgBox("This feature is not available in the current version", MsgBoxStyle.Information, "Message")
            Case "kLicUserMgt"
                ' With exactly one paid user, the feature is refused before any permission check
                ' runs.
                If gvi_NumOfPaidUsers = 1 Then MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message") : Exit Sub
                ' With security on, a zero in any one of the three checked entries denies access;
                ' with security off, these entries are not consulted.
                If gb_SecurityOn And (gi_MainSec(7) = 0 Or gi_CompanySec(0) = 0 Or gi_CompanySec(1) = 0) Then
                    MessageBox.Show("You don't have permission to access this feature.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The user management form gets the current connection string and the fixed string
                ' "08", and opens as an MDI child of this form.
                Dim UserfrmMgt As New frmUserManagment()
                UserfrmMgt.connectionString = gs_ConnectString
                UserfrmMgt.gs_prodVersion = "08"
                UserfrmMgt.MdiParent = Me
                UserfrmMgt.Show()
            Case "mnuSecurity"

                ' The security tool is disabled and the form repainted before DefInstance is
                ' fetched and shown; the tool is re-enabled afterwards whether or not a form was
                ' returned.
                MainMenu.Tools("kSecurity").SharedProps.Enabled = False
                Me.Refresh()

                Dim oFrmSec As frmSecurity = frmSecurity.DefInstance
                If Not oFrmSec Is Nothing Then
                    ' gb_NonMdi chooses between an MDI child and a standalone window with its own
                    ' taskbar button; the log viewer branch makes the same choice.
                    If Not gb_NonMdi Then
                        oFrmSec.MdiParent = Me
                    Else
                        oFrmSec.ShowInTaskbar = True
                    End If
                    oFrmSec.Show()
                    oFrmSec.BringToFront()
                End If
                MainMenu.Tools("kSecurity").SharedProps.Enabled = True

            Case "mnuOpenADB"
                Dim s_tmpDBDir As String
                Dim ls_DataProvider As String
                Dim ls_FullPath As String
                Dim ls_frmCaption As String
                sbFrmMain.Items(0).Text = ""
                ' The caption and connection string are saved before any forms close, so a failed
                ' login can restore them; for JET the current path is also kept in s_tmpDBDir so
                ' that file can be reopened.
                If UCase(gs_DataProvider) = "SQL" Then
                    ls_DataProvider = "SQL"
                    ls_FullPath = gs_ConnectString
                    ls_frmCaption = DefInstance.sbFrmMain.Items(1).Text
                Else
                    s_tmpDBDir = gs_DBDir
                    ls_DataProvider = "JET"
                    ls_FullPath = gs_ConnectString
                    ls_frmCaption = DefInstance.sbFrmMain.Items(1).Text
                End If
                fp_CloseOpenForms()
                Dim i_Resp As Integer = 1
                ' The first call passes False and an empty path, and its return code decides the
                ' next step.
                i_Resp = fp_OpenAccessDB(False, "")
                ' An empty gs_TempDBDir after that call ends the handler with no refresh and no
                ' restore.
                If gs_TempDBDir = String.Empty Then Exit Sub
                ' Any return other than 0 or 999 reopens the saved file by calling again with
                ' True; for example 5 reopens it, while 0 or 999 go on to the security check.
                If (i_Resp <> 0) And (i_Resp <> 999) Then
                    fp_OpenAccessDB(True, s_tmpDBDir)
                Else
                    gp_SecurityCheck()
                    ' On a failed login the status bar shows the message and the old caption
                    ' returns. For SQL the saved connection string is put back; for JET the saved
                    ' file is reopened. Both cases then still run the refresh calls below.
                    If gb_LoginFailed Then
                        DefInstance.sbFrmMain.Items(0).Text = " Login failed ..."
                        If ls_DataProvider = "SQL" Then
                            gs_ConnectString = ls_FullPath
                            DefInstance.sbFrmMain.Items(1).Text = ls_frmCaption
                            DefInstance.sbFrmMain.Items(1).ToolTipText = ls_frmCaption
                        Else
                            DefInstance.sbFrmMain.Items(1).Text = ls_frmCaption
                            DefInstance.sbFrmMain.Items(1).ToolTipText = ls_frmCaption
                            fp_OpenAccessDB(True, s_tmpDBDir)
                        End If
                    End If
                    gp_LoadSaveToolbar(Me, True)
                    Call gp_GetReportDir()
                    Call frmSettings.gp_GetDefInvNames()
                    gp_GetLastInvNum(-1)
                    gp_FloodCustomLabels("ALL")
                    ' DoEvents lets pending window messages run before the optional reminder
                    ' window opens.
                    System.Windows.Forms.Application.DoEvents()
                    ' Reminders open only when the setting is not "0"; "0" is passed as the
                    ' fallback value.
                    If gf_GetRegSetting("BQ90", "GENERAL", "START_REMINDER", "0") <> "0" Then fp_viewReminders()
                    ' The navigator is opened by calling mnuView directly with a synthetic click
                    ' on the mnuViewNavigator tool, so the view menu's own handling runs.
                    If Not IsLoaded("frmNavCompany", False) Then mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))

                End If
            Case "mnuOpenMSDEDB"
                openDatabase("SQL")
            Case "mnuOpenMYSQLDB"
                MsgBox("This feature is not available in the current version", MsgBoxStyle.Information, "Message")
            Case "mnuOpenOracleDB"
                MsgBox("This feature is not available in the current version", MsgBoxStyle.Information, "Message")
            Case "mnuOpenSSDB"
                openDatabase("SQL")
            ' All five sample keys share this branch; the upper-cased key is passed to
            ' gf_OpenSampleCompanyFile, which receives it unchanged.
            Case "mnuOpenACCSample", "mnuOpenARCSample", "mnuOpenLEGSample", "mnuOpenCONSample", "mnuOpenSample"
                sbFrmMain.Items(0).Text = ""
                Dim ls_DataProvider, s_tmpDBDir As String

                ' Provider, connection string, path and caption are captured first, and every
                ' failure exit below restores all four.
                If UCase(gs_DataProvider) = "SQL" Then
                    ls_DataProvider = "SQL"
                Else
                    ls_DataProvider = "JET"
                End If
                Dim s_connectlocal As String = gs_ConnectString
                s_tmpDBDir = gs_DBDir
                Dim frmCaption As String
                frmCaption = DefInstance.sbFrmMain.Items(1).Text
                Dim i_Resp As Integer = gf_OpenSampleCompanyFile(e.Tool.Key.ToUpper)
                ' A nonzero result restores the saved state and exits before any open form is
                ' closed.
                If i_Resp <> 0 Then
                    sbFrmMain.Items(0).Text = frmCaption
                    gs_ConnectString = s_connectlocal
                    gs_DBDir = s_tmpDBDir
                    gs_DataProvider = ls_DataProvider
                    Exit Sub
                ElseIf i_Resp = 0 Then
                    sbFrmMain.Items(0).Text = ""
                    fp_CloseOpenForms()
                    Dim s_ConString As String = gs_ConnectString.Trim
                    ' The trimmed connection string and path are checked; a result of 0 sets the
                    ' provider to JET and continues, and anything else takes the invalid-file
                    ' path.
                    i_Resp = fp_checkValidDB(Nothing, s_ConString, gs_DBDir.Trim)
                    If i_Resp = 0 Then
                        gs_DataProvider = "JET"
                        gs_DBDir = gs_DBDir.Trim
                        ' Embedded null characters are removed so the path is usable in the
                        ' caption and with IO.Path below.
                        gs_DBDir = gs_DBDir.Replace(Microsoft.VisualBasic.vbNullChar, "")
                        gp_GetCompanyInfo()
                        Dim i_TimeLockResp As Integer = 1
                        ' Any license-check result other than 0 or 999 shows the number and ends
                        ' the handler.
                        i_TimeLockResp = gf_LicKeyCheck60()
                        If (i_TimeLockResp <> 0) And (i_TimeLockResp <> 999) Then
                            MsgBox("BillQuick CheckTimeLock returned the error number " & i_TimeLockResp, MsgBoxStyle.Critical, "TimeLock Error")
                            Exit Sub
                        End If
                        Call dbSet()
                        ' The caption reads company, path and user, for example "Demo Co --
                        ' C:\Data\Demo.mdb (admin)".
                        DefInstance.sbFrmMain.Items(1).Text = gs_CoName.Trim & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
                        DefInstance.sbFrmMain.Items(1).ToolTipText = gs_CoName.Trim & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
                        ' Folder part of the path, "C:\Data\Demo.mdb" becomes "C:\Data".
                        gs_directory = IO.Path.GetDirectoryName(gs_DBDir)
                    Else
                        ' For an invalid file, the registry receives either the SQL provider or
                        ' the trimmed path, depending on the current provider, before the message
                        ' and restore.
                        If gs_DataProvider = "SQL" Then
                            gp_WritetoReg("software\BQE\BQ90", "DataProvider", "SQL")
                        Else
                            gp_WritetoReg("software\BQE\BQ90", "Database", gs_DBDir.Trim)
                        End If
                        MessageBox.Show("Unable to open Data File " & gs_TempDBDir & vbLf & "Not a BillQuick Datafile", "Message", MessageBoxButtons.OK)
                        sbFrmMain.Items(0).Text = frmCaption
                        gs_ConnectString = s_connectlocal
                        gs_DBDir = s_tmpDBDir
                        gs_DataProvider = ls_DataProvider
                        Exit Sub
                    End If
                    ' An empty path here ends the handler before the security check.
                    If gs_DBDir = String.Empty Then Exit Sub
                    gp_SecurityCheck()
                    ' A failed login restores all four saved values in both branches; the JET
                    ' branch also reopens the saved file.
                    If gb_LoginFailed Then
                        DefInstance.sbFrmMain.Items(0).Text = " Login failed ..."
                        If ls_DataProvider = "SQL" Then
                            sbFrmMain.Items(1).Text = frmCaption
                            sbFrmMain.Items(1).ToolTipText = frmCaption
                            gs_ConnectString = s_connectlocal
                            gs_DBDir = s_tmpDBDir
                            gs_DataProvider = ls_DataProvider
                        Else
                            sbFrmMain.Items(1).Text = frmCaption
                            sbFrmMain.Items(1).ToolTipText = frmCaption
                            gs_ConnectString = s_connectlocal
                            gs_DBDir = s_tmpDBDir
                            gs_DataProvider = ls_DataProvider
                            fp_OpenAccessDB(True, s_tmpDBDir)
                        End If
                    End If
                    ' This is the same refresh sequence as the open branch, except that here the
                    ' navigator is shown before DoEvents.
                    gp_LoadSaveToolbar(Me, True)
                    Call gp_GetReportDir()
                    Call frmSettings.gp_GetDefInvNames()
                    gp_GetLastInvNum(-1)
                    gp_FloodCustomLabels("ALL")
                    If Not IsLoaded("frmNavCompany", False) Then mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))

                    System.Windows.Forms.Application.DoEvents()
                    If gf_GetRegSetting("BQ90", "GENERAL", "START_REMINDER", "0") <> "0" Then fp_viewReminders()
                End If
            Case "mnuUpAccToSS"

                sbFrmMain.Items(0).Text = ""

                Dim strMsg1 As String

                strMsg1 = "You have currently opened BillQuick SQL Server database." & vbLf
                strMsg1 = strMsg1 & "You can only upsize BillQuick Access database to SQL Server." & vbLf

                ' Only a non-SQL database can be upsized; ToUpper makes the check match "sql" in
                ' any case.
                If gs_DataProvider.ToUpper = "SQL" Then
                    MessageBox.Show(strMsg1, "Message", MessageBoxButtons.OK)
                    Exit Sub
                End If

                Dim strt_UpsizeFirst_TS As String
                ' Any stored value other than "0", including an empty one, shows the first-time
                ' notice. "0" is written before the message, so it shows once.
                strt_UpsizeFirst_TS = gf_GetfromReg("Software\BQE\BQ90", "UpsizeFirstTime")

                If strt_UpsizeFirst_TS <> "0" Then
                    Call gp_WritetoReg("software\BQE\BQ90", "UpsizeFirstTime", "0")
                    strMsg1 = "You are Upsizing BillQuick SQL Database for the first time." & vbLf
                    strMsg1 = strMsg1 & "It is recommended that you review the help file's 'BillQuick " & vbLf
                    strMsg1 = strMsg1 & "Enterprise' Section prior to using SQL features of this product." & vbLf & vbLf
                    MessageBox.Show(strMsg1, "Message", MessageBoxButtons.OK)
                End If

                ' The database form opens modally in upsize mode, and its success flag is read
                ' after it closes.
                Dim frmDB As New frmSSDB
                frmDB.upsize = True
                frmDB.Type = "SQL"
                frmDB.ShowDialog()
                If Not frmDB.success Then Exit Sub

            Case "mnuFileLogin"
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                sbFrmMain.Items(0).Text = ""
                fp_CloseOpenForms()
                ' Open forms are closed and gp_LoadSaveToolbar runs with False before the login
                ' dialog is shown.
                gp_LoadSaveToolbar(Me, False)
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim frmLogin As New frmLogin
                frmLogin.ShowDialog()
                ' The login result is read before Dispose, because the form's property must be
                ' read while the form still exists.
                Dim b_LoginOk As Boolean = frmLogin.LoginSucess
                frmLogin.Dispose()
                If Not b_LoginOk Then
                    ' On a failed login the navigator tool is invoked only when the navigator is
                    ' loaded, the opposite of the check used after a successful login.
                    If IsLoaded("frmNavCompany", False) Then mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
                    Exit Sub
                End If
                ' The security arrays are filled before gp_ModifyMainMenu runs.
                Call gp_fillSecurityArrays()

                sbFrmMain.Items(0).Text = "Loading security, please wait..."

                sbFrmMain.Items(0).Text = ""
                Call gp_ModifyMainMenu("")
                If Not IsLoaded("frmNavCompany", False) Then mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case "mnuFileExit"
                sbFrmMain.Items(0).Text = ""
                Me.Close()
            Case "mnuFilePrinterSetup"
                sbFrmMain.Items(0).Text = ""
                fp_FilePrintSetup()
            Case "mnuHelpRegister"
                sbFrmMain.Items(0).Text = ""
                ' A blank or all-space company name sends the user to the company settings instead
                ' of registering.
                If Trim(gs_CoName) = "" Then
                    MsgBox("You must have a valid company name in your Company screen", MsgBoxStyle.Information, "Message")
                    fp_SettingsCompany()
                    Exit Sub
                End If
                Dim i_RegRes As Integer = 1
                If gs_CoName = "" Then
                    MsgBox("Company name cannot be blank. Please enter your company Name in Company screen.", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                ' The license key is read for the current product code; an empty result stops
                ' registration.
                sSQL = "SELECT LicKey FROM BQLicense WHERE ProductCode = '" & TimeLockRegLic.gs_ProdCode & "';"

                gs_LicKey = gf_ExecuteQueryScalar(sSQL, Nothing)

                If gs_LicKey = "" Then
                    MsgBox("You must enter the License key prior to registering.", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If

                Dim s_RegKey, s_RegKeyLessDash As String
                s_RegKey = InputBox("Please enter your registration key.", "BillQuick Registration")
                If Trim(s_RegKey) = "" Then Exit Sub
                s_RegKey = s_RegKey.Trim
                ' Dashes are ignored in the length check: "ABCD-EFGH-IJKL-MNOP" leaves 16
                ' characters and passes, while 15 characters fail.
                s_RegKeyLessDash = s_RegKey.Replace("-", "")
                If s_RegKeyLessDash.Length < 16 Then
                    MsgBox("Invalid Registration Key.", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                ' The validator gets the trimmed key with its dashes, the company name, the
                ' product code and a fixed string. A result of 0 means success and disables the
                ' register tool.
                i_RegRes = TimeLockRegLic.gf_ValidateAndSaveRegKey(s_RegKey, gs_CoName, TimeLockRegLic.gs_ProdCode, "2008V900")

                If i_RegRes = 0 Then
                    MsgBox(TimeLockRegLic.gs_ProdName + " registered successfully!", MsgBoxStyle.Information, "Message")
                    MainMenu.Tools("mnuHelpRegister").SharedProps.Enabled = False
                Else
                    Dim msg1 As String
                    msg1 = "BillQuick was unable to register. Possible reasons:" & vbCrLf & vbCrLf
                    msg1 = msg1 & " 1. The registration key is incorrect." & vbCrLf
                    msg1 = msg1 & " 2. The key you provided is an evaluation key. An evaluation" & vbCrLf
                    msg1 = msg1 & "     key should be entered when you start BillQuick, not through " & vbCrLf
                    msg1 = msg1 & "     the registration menu." & vbCrLf
                    msg1 = msg1 & " 3. You have not entered your License key in the Company Screen yet." + vbCrLf
                    msg1 = msg1 & vbCrLf & "If none of these reasons fit your situation, please visit the knowledgebase on" & vbCrLf
                    msg1 = msg1 & "on our website (www.support-site.example) or call our technical support at:" & vbCrLf
                    msg1 = msg1 & " 555-0100" & vbCrLf
                    MsgBox(msg1, MsgBoxStyle.Information, "BillQuick")
                End If

            Case "mnuGetUpdates"
                ' The updates tool stays disabled while gp_GetUpdates runs, then is re-enabled.
                MainMenu.Tools("mnuGetUpdates").SharedProps.Enabled = False
                gp_GetUpdates(False)
                MainMenu.Tools("mnuGetUpdates").SharedProps.Enabled = True


            Case "kLogViewer"

                ' A zero in either permission entry denies access to the log viewer.
                If gi_LogViewerSec(0) = 0 Or (gi_MainSec(35) = 0) Then
                    MessageBox.Show("You do not have permission to view logs.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' fLogView is one reused instance: it is created when Nothing, brought forward
                ' when visible, and otherwise disposed and rebuilt. After Show, an fbAllowRead of
                ' False disposes the new form.
                If fLogView Is Nothing Then
                    fLogView = New frmLogViewer

                    If Not gb_NonMdi Then
                        fLogView.MdiParent = Me
                    Else
                        fLogView.ShowInTaskbar = True
                    End If
                    fLogView.Show()
                    fLogView.BringToFront()
                    If Not fLogView.fbAllowRead Then fLogView.Dispose()
                Else
                    If fLogView.Visible Then
                        fLogView.BringToFront()
                    Else
                        fLogView.Dispose()
                        fLogView = Nothing
                        fLogView = New frmLogViewer
                        If Not gb_NonMdi Then
                            fLogView.MdiParent = Me
                        Else
                            fLogView.ShowInTaskbar = True
                        End If
                        fLogView.Show()
                        fLogView.BringToFront()
                        If Not fLogView.fbAllowRead Then fLogView.Dispose()
                    End If
                End If
        
            ' Each hotlist tool stores its database path in SharedProps.Tag; an empty tag makes
            ' the click do nothing.
            Case "mnuFileHotlist1", "mnuFileHotlist2", "mnuFileHotlist3", "mnuFileHotlist4"
                Dim s_databaseName As String
                Select Case e.Tool.Key
                    Case "mnuFileHotlist1"
                        s_databaseName = CType(MainMenu.Tools("mnuFileHotlist1").SharedProps.Tag, String)

                    Case "mnuFileHotlist2"
                        s_databaseName = CType(MainMenu.Tools("mnuFileHotlist2").SharedProps.Tag, String)

                    Case "mnuFileHotlist3"
                        s_databaseName = CType(MainMenu.Tools("mnuFileHotlist3").SharedProps.Tag, String)
                    Case "mnuFileHotlist4"
                        s_databaseName = CType(MainMenu.Tools("mnuFileHotlist4").SharedProps.Tag, String)
                End Select
                If s_databaseName <> "" Then
                    fp_CloseOpenForms()
                    ' The current path is saved so that a failed license check or a failed login
                    ' reopens it.
                    Dim s_Temp As String = gs_DBDir
                    fp_OpenAccessDB(True, s_databaseName)
                    Dim i_Resp1 As Integer = 1
                    i_Resp1 = gf_LicKeyCheck60()

                    ' A result other than 0 or 999 reopens the saved file and exits; 999 sets
                    ' gb_InEvalMode and 0 clears it.
                    If (i_Resp1 <> 0) And (i_Resp1 <> 999) Then
                        MsgBox("BillQuick CheckTimeLock returned the error number " & i_Resp1, MsgBoxStyle.Critical, "TimeLock Error")
                        fp_OpenAccessDB(True, s_Temp)
                        If Not IsLoaded("frmNavCompany", False) Then mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
                        Exit Sub
                    ElseIf i_Resp1 = 999 Then
                        gb_InEvalMode = True
                    Else
                        gb_InEvalMode = False
                    End If

                    gp_SecurityCheck()
                    ' A failed login reopens the saved file, and the refresh calls still run
                    ' afterwards.
                    If gb_LoginFailed Then
                        fp_OpenAccessDB(True, s_Temp)
                    End If
                    gp_LoadSaveToolbar(Me, True)
                    Call gp_GetReportDir()
                    Call frmSettings.gp_GetDefInvNames()
                    gp_GetLastInvNum(-1)
                    If Not IsLoaded("frmNavCompany", False) Then mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
                    gp_FloodCustomLabels("ALL")
                End If
    

            Case "kBQWind2"
                If gvi_NumOfPaidUsers = 1 Then MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message") : Exit Sub
                ' fp_ViewAllLoggedUsers runs before the permission check; access is denied only
                ' when both entries are zero.
                fp_ViewAllLoggedUsers()
                If gi_MainSec(24) = 0 And gi_MainSec(25) = 0 Then
                    MessageBox.Show("You do not have permission to Import or Export data.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The executable is looked up in AppPath and started with AppPath as its working
                ' directory, so relative paths resolve against the application folder.
                Dim s_Path As String = IO.Path.Combine(AppPath, "SolleVel.exe")

                Call System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(s_Path) With {.WorkingDirectory = AppPath})
        End Select
    End Sub

End Class
