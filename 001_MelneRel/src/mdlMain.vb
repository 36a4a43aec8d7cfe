' Starts the desktop application. main checks for another running copy, reads layout and theme
' preferences, opens the data file behind a splash screen, runs login and menu security setup, and
' then hands control to the main form's message loop. After that form closes, main may offer a
' pending update and send usage data before exiting. The module's public fields carry startup
' state between these steps and the rest of the program. For example, gp_SecurityCheck sets
' gb_LoginFailed, and main reads it to jump back into its connection-result handling. main calls
' gp_SecurityCheck only after the connection attempt has been handled, and calls
' gp_CheckStartupItems after gp_FinalSettings while the splash is still open.
Option Explicit On

Imports BQClientWiz90.clsClient
Imports BQCompanyWiz90.clsCompany
Imports BQEmployeeWiz90.clsEmployee
Imports BQProjectWiz90.clsProject
Imports BQExpenseWiz90.clsExpense
Imports BQEFSWiz90.clsEFS
Imports BQSFSWiz90.clsSFS
Imports BQCCProcess90.clsCCProcess
Imports BQCCProcess90

Imports BQUserManagment90.clsUserManage
Imports BQPhasedInv90.clsPhasedBilling
Imports System.Threading

Module mdlMain

  'Stores the server name entered at the splash screen

  Public gs_ConnectString As String
  Public gs_ServerName As String
  Public gs_DataProvider As String

  Public fbTEsCoppied As Boolean

  ''' <summary>
  ''' Set by gp_SecurityCheck when the login dialog is not passed. main resets it and jumps back to
  ''' CheckSecurity with result 5, so a failed login is handled like an unusable data file.
  ''' </summary>
  Public gb_LoginFailed As Boolean = False
  ''' <summary>
  ''' True from just after the layout preferences are read until the splash has closed, a span that
  ''' covers connection, login and the startup items.
  ''' </summary>
  Public gb_InitialLoad As Boolean = False

  ''' <summary>
  ''' Filled in main only on the path where the connection step returned 0.
  ''' </summary>
  Public gs_DBPwd As String
  ''' <summary>
  ''' Set to Silver, Black or Blue to match the style file main loads. It stays unset if loading
  ''' that file throws, because the assignment follows the Load call.
  ''' </summary>
  Public gs_CurrentTheme As String
  ''' <summary>
  ''' False means tracking is on. main sets it from TURN_OFF_USAGE_TRACKING, where only "0" keeps
  ''' tracking on, and reads it again at shutdown before any upload.
  ''' </summary>
  Public gb_IsUsageTrackingOFF As Boolean = False
  ''' <summary>
  ''' Set True by main when NON_MDI_SCREENS is present and not False. A blank value counts as False.
  ''' </summary>
  Public gb_NonMdi As Boolean = False
  Public gb_TabMdi As Boolean = True

  Public fDocMang As frmDocManagement = Nothing

  Public fRetHis As frmRetainerHistory = Nothing


  Public Forms As FormsCollection

  ''' <summary>
  ''' Shows progress on the main form's status bar while the security arrays are filled and the main
  ''' menu is adjusted, in that order. The bar is left blank when it finishes.
  ''' </summary>
  Public Sub fp_fillSecurityArrays()

    ' A failure in any step is skipped, so the menu adjustment and status reset still run if
    ' filling the arrays fails.
    On Error Resume Next

    frmMain.DefInstance.sbFrmMain.Items(0).Text = "Loading security, please wait..."

    Call gp_fillSecurityArrays()


    Call gp_ModifyMainMenu()


    frmMain.DefInstance.sbFrmMain.Items(0).Text = "Loading dictionary, please wait..."


    frmMain.DefInstance.sbFrmMain.Items(0).Text = ""


  End Sub


  Public Declare Function GetSystemMetrics Lib "User32" (ByVal metric As Integer) As Integer
  Public Const SM_REMOTESESSION As Long = &H1000&
  Public gs_LiteMsg As String = " is not available in BillQuick Lite."


  ''' <summary>
  ''' Returns True when another copy should block startup. Any exception, including one from the
  ''' Mono scan, ends in the empty Catch, so the result stays False and startup continues.
  ''' </summary>
  Public Function PrevInstance() As Boolean
    Try
      Dim ostype As System.OperatingSystem = Environment.OSVersion
      Select Case ostype.Platform
        Case PlatformID.Win32Windows
          Select Case ostype.Version.Minor
            ' On the Win32Windows platform these minor versions get a plain process-name count and
            ' return at once, with no remote-session or Mono check.
            Case 0, 10, 90  'Windows95 / Windows98 / WindowsMe
              If System.Diagnostics.Process.GetProcessesByName( _
                      System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
                PrevInstance = True
              Else
                PrevInstance = False
              End If
              Exit Function
          End Select
      End Select

      ' user32 is not there under Mono: a remote-session test that fails counts as no remote session.
      Dim lb_Remote As Boolean
      Try : lb_Remote = GetSystemMetrics(SM_REMOTESESSION) <> 0 : Catch : End Try
      ' In a remote session the count is skipped entirely, so each session can start its own copy.
      If lb_Remote Then
        PrevInstance = False
      Else

        ' OrElse means the Mono scan runs only when the process-name count finds no other process
        ' with this name.
        If System.Diagnostics.Process.GetProcessesByName( _
                System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 OrElse fp_MonoCopies() > 0 Then
          PrevInstance = True
        Else
          PrevInstance = False
        End If
      End If
    Catch ex As Exception
    End Try
  End Function

  ''' <summary>
  ''' The other copies of the program in this X display under Mono, where one shows as the runtime (mono-sgen) with the
  ''' program's file among its arguments.
  ''' </summary>
  Private Function fp_MonoCopies() As Integer
    ' Compares bare file names, so a copy started from another folder with the same executable
    ' name still matches.
    Dim ls_Exe As String = IO.Path.GetFileName(System.Reflection.Assembly.GetEntryAssembly.Location)
    ' For each mono-sgen process, the NUL-separated /proc cmdline must contain an argument with
    ' that file name. The NUL-separated environ must also hold exactly the same DISPLAY entry as
    ' this process.
    Return System.Diagnostics.Process.GetProcessesByName("mono-sgen").Count(Function(p) IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(Chr(0)).Any(Function(a) IO.Path.GetFileName(a) = ls_Exe) AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/environ").Split(Chr(0)).Contains("DISPLAY=" & Environment.GetEnvironmentVariable("DISPLAY")))
  End Function


  ''' <summary>
  ''' Entry point. Every exit path either returns before the message loop or ends with
  ''' Application.Exit, and any exception escaping the steps goes to gp_ExceptionHandler.
  ''' </summary>
  Public Sub main()
    Dim DBServer As String
    Dim DBName As String
    Dim DBConnectString As String
    Dim DBProduct As String
    Dim lb_Help As Integer
    Dim lresult As Integer
    Dim li_Result As Short
    Dim lsMsg As String


    Try

      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

      System.Windows.Forms.Application.EnableVisualStyles()

      ' Returns before any form is shown, leaving the already running copy alone.
      If PrevInstance() = True Then
        'Already has an instance running
        Exit Sub
      End If

      Dim li_Val As Object

      'create a delegate using the Load_A_Report method, so that when the thread runs, the Load_A_Report method is called.
      Dim myDeligate As New ThreadStart(AddressOf Load_A_Report)

      ' A blank preference turns tabbed screens on. Because li_Val is an Object, the comparison
      ' with False below is late-bound, so stored texts such as "True" or "False" are converted to
      ' Boolean.
      li_Val = gf_GetRegistryPrefs("GENERAL", "TABBED_MDI_SCREENS") & ""

      If li_Val.ToString.Trim.Length = 0 Then
        li_Val = True
      End If

      If li_Val = False Then
        frmMain.DefInstance.MainTabbedCtr.Enabled = False
      Else
        frmMain.DefInstance.MainTabbedCtr.Enabled = True
      End If

      li_Val = gf_GetRegistryPrefs("GENERAL", "NON_MDI_SCREENS") & ""

      If li_Val.ToString.Trim.Length = 0 Then
        li_Val = False
      End If

      If li_Val <> False Then
        gb_NonMdi = True
      End If

      gb_InitialLoad = True

      ' Every file main uses is found relative to this folder: the help file, the style files,
      ' srctag.dat, the report template and the updater.
      AppPath = IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
      gsHelpFilePath = AppPath & "\BILLQUICK9.chm"

      Dim lsTheme As String

      Try
        ' Any stored theme other than Silver or Black, including the default, loads the Blue style
        ' file.
        lsTheme = CStr(gf_GetRegSetting("BQ90", "GENERAL", "Theme", "Blue"))
        Select Case lsTheme
          Case "Silver"
            Infragistics.Win.AppStyling.StyleManager.Load(AppPath & "\BQ2008Silver.isl")
            gs_CurrentTheme = "Silver"
          Case "Black"
            Infragistics.Win.AppStyling.StyleManager.Load(AppPath & "\BQ2008Black.isl")
            gs_CurrentTheme = "Black"
          Case Else
            Infragistics.Win.AppStyling.StyleManager.Load(AppPath & "\BQ2008Blue.isl")
            gs_CurrentTheme = "Blue"
        End Select
      Catch ex As Exception

      End Try


      ' Bounds.Right and Bounds.Bottom act as width and height here. For example, 1024 x 768
      ' passes, while 720 x 600 exits because 720 < 750.
      If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Right < 750 _
        Or System.Windows.Forms.Screen.PrimaryScreen.Bounds.Bottom < 600 Then
        System.Windows.Forms.MessageBox.Show("BillQuick 2008 needs minimum 800 x 600 resolution to run.")
        Exit Sub
      End If


      gf_GetScreenDpi()

      Try

        ' Only the file's first line becomes gs_SourceTag. If the file is missing or unreadable,
        ' gs_SourceTag is left unchanged.
        If System.IO.File.Exists(AppPath & "\srctag.dat") Then
          Dim myReader As New System.IO.StreamReader(AppPath & "\srctag.dat", System.Text.Encoding.Default)
          gs_SourceTag = myReader.ReadLine()
          myReader.Close()
        End If
      Catch ex As Exception

      End Try


      ' Runs Load_A_Report while the splash and connection steps proceed. IsBackground keeps this
      ' thread from holding the process open at exit.
      Dim loLoadAreportThread As New Thread(myDeligate)

      'Updating the property of the thread to run in the background
      loLoadAreportThread.IsBackground = True

      'start the thread
      loLoadAreportThread.Start()

      ' Each value is handed to GetDBConnectString as a 255-space string and trimmed afterwards,
      ' so unused padding is dropped.
      DBServer = Space(255)
      DBName = Space(255)
      DBConnectString = Space(255)
      DBProduct = Space(255)

      Dim lFrmSplash As frmSplash
      lFrmSplash = New frmSplash

      lFrmSplash.Show()
      lFrmSplash.BringToFront()

      lFrmSplash.lblProgress.Text = "Connecting to Database..."
      lFrmSplash.Invalidate(New Drawing.Rectangle(0, 0, lFrmSplash.Width, lFrmSplash.Height), True)

      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


      ' A return of 0 takes the result-code path below. Any other value is treated as a connection
      ' error code.
      lb_Help = GetDBConnectString("", Application.StartupPath, DBServer, DBName, DBConnectString, DBProduct)

      DBServer = DBServer.Trim()
      DBName = DBName.Trim()
      DBConnectString = DBConnectString.Trim()
      DBProduct = DBProduct.Trim()

      If lb_Help = 0 Then
        gs_DataProvider = GetRegistrySettings.gf_GetfromReg("software\BQE\" & DBProduct, "DataProvider")
        ' The data file's password, kept encrypted when the file was made or its password changed.
        gs_DBPwd = DoDecrypt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "PWD", ""))

        ' Strips embedded NUL characters, which Trim does not remove.
        DBServer = Replace(DBServer, Chr(0), "")

        ' The returned code selects a branch under CheckSecurity. A code matching no Case, such as
        ' 0, falls straight through to gp_SecurityCheck.
        li_Result = gf_AfterConnection60(lFrmSplash, DBName, DBServer)

' Also reached by GoTo after a failed login, with li_Result forced to 5.
CheckSecurity:
        Select Case li_Result
          ' Reports an unusable file, hides the splash and lets gf_IfNotValidDB decide whether
          ' startup can continue.
          Case Is = 1, 4 'File cannot be opened or is not a valid db
            lsMsg = "BillQuick cannot open your data file. It is" & Chr(10)
            lsMsg = lsMsg & "either corrupt or not a proper BillQuick Datafile" & Chr(10)
            MessageBox.Show(lsMsg, "Message", MessageBoxButtons.OK)

            lFrmSplash.Visible = False
            li_Result = gf_IfNotValidDB(lFrmSplash)

            ' A return of 0 from gf_IfNotValidDB means go on. The splash is then shown again and
            ' fully repainted.
            If li_Result = 0 Then
              lFrmSplash.Visible = True
              lFrmSplash.Invalidate(New Drawing.Rectangle(0, 0, lFrmSplash.Width, lFrmSplash.Height), True)
            Else
              Exit Sub
            End If

          ' Tears down the splash and the main form instance and returns without starting the
          ' message loop.
          Case Is = 2, 3
            lFrmSplash.Dispose()
            lFrmSplash.Close()
            frmMain.DefInstance.Dispose()
            Exit Sub

          Case Is = 5, 6, 7
            If Not lFrmSplash Is Nothing Then
              lFrmSplash.Visible = False

              li_Result = gf_IfNotValidDB(lFrmSplash)
            End If

            ' li_Result is tested as a Boolean, so any nonzero result from gf_IfNotValidDB ends
            ' startup.
            If li_Result Then
              Exit Sub
            Else
              lFrmSplash.Visible = True
              lFrmSplash.Invalidate(New Drawing.Rectangle(0, 0, lFrmSplash.Width, lFrmSplash.Height), True)
            End If

        End Select

      Else
        ' Codes from 5002 to 5008 skip the message and go straight to gf_IfNotValidDB.
        If lb_Help < 5002 Or lb_Help > 5008 Then
          ' Only these two codes get the list of possible causes. Every other code shows the
          ' directory and the text left in DBConnectString.
          If lb_Help = -2147467259 Or lb_Help = -2147467261 Then
            lsMsg = "BillQuick was unable to connect to your database. Possible causes:" & vbCrLf & vbCrLf
            lsMsg = lsMsg & "   1. The Server is offline or currently not available" & vbCrLf
            lsMsg = lsMsg & "   2. You do not have proper permission to access the file" & vbCrLf
            lsMsg = lsMsg & "   3. The file was renamed or moved." & vbCrLf & vbCrLf
            lsMsg = lsMsg & "Click Ok to proceed to the next step." & vbCrLf

          Else
            lsMsg = "There was a problem opening your BillQuick data file:" & vbCrLf
            lsMsg = lsMsg & gs_DBDir & vbCrLf
            lsMsg = lsMsg & "The error reported was: " & vbCrLf
            lsMsg = lsMsg & DBConnectString & vbCrLf

          End If

          MsgBox(lsMsg, MsgBoxStyle.Information, "Message")

          ' A nonzero result ends the application. Zero continues to the security check with
          ' whatever gf_IfNotValidDB set up.
          lresult = gf_IfNotValidDB(lFrmSplash)
          If lresult Then
            System.Windows.Forms.Application.Exit()
            Exit Sub
          End If
        Else
          lresult = gf_IfNotValidDB(lFrmSplash)
          If lresult Then
            System.Windows.Forms.Application.Exit()
            Exit Sub
          End If
        End If
      End If

      gp_SecurityCheck()

      ' Loops back until a login succeeds or one of the CheckSecurity branches exits. A new splash
      ' is created when the old one looks gone.
      If gb_LoginFailed = True Then
        If lFrmSplash Is Nothing Or lFrmSplash.Top = 0 Then
          lFrmSplash = New frmSplash
        End If
        li_Result = 5
        gb_LoginFailed = False
        GoTo CheckSecurity

      End If

      Call gp_FinalSettings(lFrmSplash)

      frmMain.DefInstance.fb_IgnoreToolClick = False

      ' Runs while gb_InitialLoad is still True and the splash is still open, so any prompts
      ' appear before the main loop starts.
      gp_CheckStartupItems()

      If Not lFrmSplash Is Nothing Then
        lFrmSplash.Visible = False
        lFrmSplash.Close()
        lFrmSplash = Nothing
      End If

      gb_InitialLoad = False

      ' Only "0" (the default) creates the global usage object, and it is created here before the
      ' main loop runs.
      If gf_GetRegSetting("BQ90", "GENERAL", "TURN_OFF_USAGE_TRACKING", "0") = "0" Then
        gb_IsUsageTrackingOFF = False
        objBQInstrumentGlobal = New BQInstrument90.clsInstrument
        'Setting the AppPath property is  the mandatory call before calling any function
        objBQInstrumentGlobal.SetAppPath() = AppPath
        objBQInstrumentGlobal.SetProductCode = gs_ProdCode
        objBQInstrumentGlobal.SetCompanyName() = gs_CoName
        objBQInstrumentGlobal.SetAppName() = "BQ90"
      Else
        gb_IsUsageTrackingOFF = True
      End If

      Call gp_UpdateReportListTable()


      If frmMain.DefInstance.IsLoaded("frmCompany") Then
        frmCompany.DefInstance.BringToFront()
      End If
      ' Blocks until the main form closes. Everything after this line runs at shutdown.
      System.Windows.Forms.Application.Run(frmMain.DefInstance)

      ' The flag is reset only when the user accepts, so declining means the question is asked
      ' again at the next exit.
      If gf_GetRegSetting("BQ90", "GENERAL", "RunUpdate", "0") = "1" Then
        If MsgBox("Would you like to install the recently downloaded update?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Question") = MsgBoxResult.Yes Then
          Call Shell(IO.Path.Combine(AppPath, "bqupdate.exe"))
          gf_SaveRegSetting("BQ90", "GENERAL", "RunUpdate", "0")
        End If
      End If

      If Not gb_IsUsageTrackingOFF Then
        Try
          Dim LastFTPUploadUsageDate As String = gf_GetRegSetting("BQ90", "GENERAL", "LastFTPUploadUsageDate", "")
          If LastFTPUploadUsageDate = "" Then
            gf_SaveRegSetting("BQ90", "GENERAL", "LastFTPUploadUsageDate", DateAndTime.Now.Date)
          Else
            Dim FTPUploadFreq As String = gf_GetRegSetting("BQ90", "GENERAL", "FTPUploadFreq", "7")
            ' The first recorded run only stores today's date. After that, an upload happens once
            ' the last date is more than FTPUploadFreq days old. For example, with the default 7,
            ' a last date of the 1st uploads on the 9th (1st < 2nd) but not on the 8th.
            If CDate(LastFTPUploadUsageDate) < Now.Date.AddDays(-CShort(FTPUploadFreq)) Then
              If Not (objBQInstrumentGlobal Is Nothing) Then
                objBQInstrumentGlobal.SetFTPHost = "ftp://ftp.vendor.example/BillQuick/CustomerUsageData/"
                objBQInstrumentGlobal.SetUserName = "usageuploader"
                objBQInstrumentGlobal.SetPassword = DoDecrypt("")
                objBQInstrumentGlobal.SetCompanyName = gs_CoName
                objBQInstrumentGlobal.SetAppName() = "BQ90"
                'Setting the AppPath property is  the mandatory call before calling any function
                objBQInstrumentGlobal.SetAppPath() = AppPath
                objBQInstrumentGlobal.SetProductCode = gs_ProdCode
                objBQInstrumentGlobal.FTPUsageLogToBQE()
                objBQInstrumentGlobal = Nothing
              End If
              ' The date is recorded even when the usage object is Nothing, so no retry happens
              ' until the interval passes again.
              gf_SaveRegSetting("BQ90", "GENERAL", "LastFTPUploadUsageDate", DateAndTime.Now.Date)
            End If
          End If
        Catch ex As Exception
          'Do not bother if you get exception while uploading usage data
        End Try
      End If

      System.Windows.Forms.Application.Exit()

    Catch exp As Exception
      ' Logs the exception and still closes the application.
      Call gp_ExceptionHandler(exp, False, True)
      System.Windows.Forms.Application.Exit()
    End Try

  End Sub

  ''' <summary>
  ''' Shows the login dialog when security or forced login is on. Otherwise it logs on as
  ''' SUPERVISOR. It then resets and narrows the main menu and loads the security arrays. A failed
  ''' login skips all menu work.
  ''' </summary>
  Public Sub gp_SecurityCheck()
    'Load the login screen

    Dim i As Short

    gb_SecurityOn = isSecurityOn()

    If gb_SecurityOn Or gi_ForceLogin Then

      Dim l_frmlogin As frmLogin
      l_frmlogin = New frmLogin()

      l_frmlogin.ShowDialog()

      If l_frmlogin.LoginSucess = True Then
        gb_LoginFailed = False
      Else
        gb_LoginFailed = True
        GoTo SecurityEnd
      End If

    Else
      gf_UserLog("SUPERVISOR", "LOGON")
      gs_UserID = "SUPERVISOR"
    End If


    'allow everything to be visible to begin with

    With frmMain.DefInstance

      ' Enables every tool on toolbar 1 before the per-edition settings and the security step
      ' change them.
      For i = 0 To CType(CType(.MainMenu.Toolbars(1), Infragistics.Win.UltraWinToolbars.UltraToolbarBase), _
                         Infragistics.Win.UltraWinToolbars.UltraToolbarBase).Tools.Count - 1
        CType(.MainMenu.Toolbars(1), Infragistics.Win.UltraWinToolbars.UltraToolbarBase). _
        Tools(i).SharedProps.Enabled = True
      Next i

      .MainMenu.BeginUpdate()
      ' ENT enables both database families in the SSDB and MSDEDB items plus mnuUpAccToSS. PRO
      ' enables only the MSDEDB items and mnuUpAccToSS. Any other flavor disables all of these.
      ' Oracle and MySQL items are disabled for every flavor.
      Select Case gs_ProdFlavor
        Case Is = "ENT"
          .MainMenu.Tools("mnuNewSSDB").SharedProps.Enabled = True
          .MainMenu.Tools("mnuOpenSSDB").SharedProps.Enabled = True
          .MainMenu.Tools("mnuNewMSDEDB").SharedProps.Enabled = True
          .MainMenu.Tools("mnuOpenMSDEDB").SharedProps.Enabled = True
          .MainMenu.Tools("mnuNewOracleDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenOracleDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuNewMYSQLDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenMYSQLDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuUpAccToSS").SharedProps.Enabled = True

        Case Is = "PRO"
          .MainMenu.Tools("mnuNewSSDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenSSDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuNewMSDEDB").SharedProps.Enabled = True
          .MainMenu.Tools("mnuOpenMSDEDB").SharedProps.Enabled = True
          .MainMenu.Tools("mnuNewOracleDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenOracleDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuNewMYSQLDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenMYSQLDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuUpAccToSS").SharedProps.Enabled = True

        Case Else ' Lite
          .MainMenu.Tools("mnuNewSSDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenSSDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuNewMSDEDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenMSDEDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuNewOracleDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenOracleDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuNewMYSQLDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuOpenMYSQLDB").SharedProps.Enabled = False
          .MainMenu.Tools("mnuUpAccToSS").SharedProps.Enabled = False

      End Select
      .MainMenu.EndUpdate()

    End With

    ' Runs after the blanket enable and the edition settings, so the menu changes made in
    ' gp_ModifyMainMenu are the last ones applied.
    Call fp_fillSecurityArrays()

SecurityEnd:

  End Sub

  ''' <summary>
  ''' Runs the startup actions chosen in settings. Any exception silently stops all items after it.
  ''' </summary>
  Private Sub gp_CheckStartupItems()
    Try
      Dim myValue As Object
      ' Any value other than "0" opens reminders at startup.
      If gf_GetRegSetting("BQ90", "GENERAL", "START_REMINDER", "0") <> "0" Then
        Dim lTool As Infragistics.Win.UltraWinToolbars.ToolBase
        Cursor.Current = Cursors.WaitCursor
        With frmMain.DefInstance
          lTool = .MainMenu.Tools.Item("mnuViewReminders")
          If Not (lTool Is Nothing) Then
            ' Calls the menu's click handler directly with a built click event. This happens only
            ' if the tool exists on the menu.
            .mnuView(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lTool, Nothing))
          End If
        End With
        Cursor.Current = Cursors.Default
      End If

      ' Only the value "1" turns off the startup update check.
      myValue = gf_GetRegistryPrefs("GENERAL", "ON/OFF_AUTOUPDATE") & ""

      If CStr(myValue) <> "1" Then
        gp_GetUpdates(True)
      End If

      Dim lresult As Integer

      myValue = ""
      ' Each of the four accounting links follows the same pattern. Its STARTUP setting must equal
      ' TRUE in any letter case, the user must answer Yes, and then that link's menu handler is
      ' fired as if clicked.
      myValue = gf_GetSettings("REMINDERQB", "STARTUP") & ""
      If CStr(myValue).ToUpper = "TRUE" Then
        lresult = MsgBox("Would you like to update QuickBooks data?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Question?")
        If lresult = vbYes Then
          With frmMain.DefInstance
            Dim lTool As Infragistics.Win.UltraWinToolbars.ToolBase
            lTool = .MainMenu.Tools.Item("mnuQBSendAll")
            If Not (lTool Is Nothing) Then
              .mnuQB(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lTool, Nothing))
            End If
          End With
        End If
      End If

      myValue = ""
      myValue = gf_GetSettings("REMINDER_SBA", "STARTUP") & ""
      If CStr(myValue).ToUpper = "TRUE" Then
        lresult = MsgBox("Would you like to update Microsoft Office Accounting data?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Question?")
        If lresult = vbYes Then
          With frmMain.DefInstance
            Dim lTool As Infragistics.Win.UltraWinToolbars.ToolBase
            lTool = .MainMenu.Tools.Item("mnuSendToSBAAll")
            If Not (lTool Is Nothing) Then
              .mnuSBA(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lTool, Nothing))
            End If
          End With
        End If
      End If

      myValue = ""
      myValue = gf_GetSettings("REMINDER_PT", "STARTUP") & ""
      If CStr(myValue).ToUpper = "TRUE" Then
        lresult = MsgBox("Would you like to update Peachtree data?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Question?")
        If lresult = vbYes Then
          With frmMain.DefInstance
            Dim lTool As Infragistics.Win.UltraWinToolbars.ToolBase
            lTool = .MainMenu.Tools.Item("mnuSendToPTAll")
            If Not (lTool Is Nothing) Then
              .mnuPT(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lTool, Nothing))
            End If
          End With
        End If
      End If

      myValue = ""
      myValue = gf_GetSettings("REMINDER_MYOB", "STARTUP") & ""
      If CStr(myValue).ToUpper = "TRUE" Then
        lresult = MsgBox("Would you like to Sync BillQuick Data with MYOB?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Question?")
        If lresult = vbYes Then
          With frmMain.DefInstance
            Dim lTool As Infragistics.Win.UltraWinToolbars.ToolBase
            lTool = .MainMenu.Tools.Item("mnuMYOBSyncSettings")
            If Not (lTool Is Nothing) Then
              .mnuMYOB(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lTool, Nothing))
            End If
          End With
        End If
      End If

      myValue = Nothing


    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Loads and closes the company report template once on the background thread started in main.
  ''' Any error is ignored, so startup is not affected.
  ''' </summary>
  Private Sub Load_A_Report()
    On Error Resume Next
    Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
    rpt.Load(AppPath & "\Reports\Company\Template.rpt")
    rpt.Close()
  End Sub

End Module
