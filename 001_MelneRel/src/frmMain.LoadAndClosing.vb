' Runs the main window's start-up and shut-down, and closes its child forms. Load hides the form,
' sizes it from the screen or from saved bounds, refreshes database-dependent settings, then sets
' the title and status bar. It then restores the printer and the QB and SBA menu toggles, creating
' the QB bridge in g_objBQQB when the subscribe setting is on, and restores the dock layout.
' Closing asks for confirmation, saves toolbar and version settings, disconnects that bridge and
' logs the logoff. fp_CloseOpenForms closes every child form, then the global connection.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinTree
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports System.Drawing
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinDock
Imports System.Data.SqlClient

Partial Public Class frmMain

  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Set True only around the QB menu and bridge setup in Load, and cleared once that block ends.
  ''' </summary>
  Private fb_QBMsgOff As Boolean
  Public BillQuickPrinter As System.Drawing.Printing.PrintDocument
  Friend fs_CurrentNavigator As String
  ''' <summary>
  ''' Load sets this False before each programmatic change to a state button's Checked value, then
  ''' sets it True again afterwards.
  ''' </summary>
  Public fb_IgnoreToolClick As Boolean

  Friend WithEvents sbFrmMain As System.Windows.Forms.StatusStrip
  Friend WithEvents DockfrmMain As Infragistics.Win.UltraWinDock.UltraDockManager
  Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents MainMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

  Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Dim l_intRetval As Short

    'connect...
    gp_cnGlobal(True)

    ' When gs_SkipExitWarn is "1" there is no prompt. Otherwise any answer but Yes (MsgBox result
    ' 6) cancels the close and returns before anything is saved.
    If gs_SkipExitWarn <> "1" Then
      l_intRetval = MsgBox("Do you wish to exit BillQuick?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "BillQuick")
      If l_intRetval <> 6 Then
        e.Cancel = True
        Exit Sub
      End If
    End If

    ' From here on, a failing step does not stop the remaining shutdown steps.
    On Error Resume Next
    If e.Cancel Then e.Cancel = False
    Dim ls_ToolbarVer As String
    ' DoNotSaveTB works as a one-shot flag: when it is "1" the layout is not saved this time and
    ' the flag is reset to "0" for the next close.
    If GetRegistrySettings.gf_GetRegSetting("BQ90", "General", "DoNotSaveTB", "1") <> "1" Then
      gp_LoadSaveToolbar(Me, False)
    Else
      GetRegistrySettings.gf_SaveRegSetting("BQ90", "General", "DoNotSaveTB", "0")
    End If

    'REGISTRY ENTRY FOR TOOLBAR CHECK
    ls_ToolbarVer = FileVersionInfo.GetVersionInfo _
                      (System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion

    ' The running assembly's file version is stored in two places, the registry and the REPORTLIST
    ' settings.
    GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "ToolbarVersion", ls_ToolbarVer)
    ff_WriteSettings("REPORTLIST", "LASTVERSION", ls_ToolbarVer)

    'BQ-350
    If g_objBQQB Is Nothing Then
      'do nothing
    Else
      ' g_objBQQB is only non-Nothing when Load created it because QB_MNUSUBSCRIBE was on, so only
      ' then is it disconnected and released.
      g_objBQQB.ConnectToQB(False)
      g_objBQQB = Nothing
    End If

    'store user logoff
    gf_UserLog(gs_UserID, "LOGOFF")
  End Sub

  Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Dim lctl_Control As Control
    Dim lmdi_Control As MdiClient
    Dim lex_Err As Exception
    Dim lb_Ok As Boolean
    Dim ls_DLoc As String
    Dim l_intFormW As Integer
    Dim l_IntFormH As Integer
    Dim l_intLeft As Integer
    Dim l_intTop As Integer
    Dim ls_NewVersion As String
    Dim ex As Exception
    Dim lb As Boolean
    Dim lb_QBFileSingleMode As Boolean

    'color behind mdi forms
    For Each lctl_Control In Me.Controls
      ' Under Option Strict Off the assignment is an implicit cast, which throws for every control
      ' that is not an MdiClient. The empty Catch skips those, so only the MDI client gets the
      ' form's back colour.
      Try
        lmdi_Control = lctl_Control
        lmdi_Control.BackColor = Me.BackColor
      Catch lex_Err
      End Try
    Next

    Try
      Me.Visible = False
      MainMenu.LockToolbars = True

      lb_Ok = False
      ' The warning is shown under 750 wide or 600 tall, but start-up continues anyway. The
      ' default layout needs the screen to be strictly larger than 800x600, so an 800x600 screen
      ' uses the saved bounds.
      If Screen.PrimaryScreen.Bounds.Right < 750 Or Screen.PrimaryScreen.Bounds.Bottom < 600 Then
        MessageBox.Show("BillQuick needs minimum 800 x 600 resolution to run properly.")
      End If
      If Screen.PrimaryScreen.Bounds.Right > 800 And Screen.PrimaryScreen.Bounds.Bottom > 600 Then
        lb_Ok = True
      End If

      ' The centred default is used only when both saved Left and Top are "0". For example, on
      ' 1920x1080 the height is 1055, capped to 884, and the width is 1910, capped to 1168. That
      ' gives left (1920-1168)/2=376 and top (1080-884)/2-12=86.
      If lb_Ok And GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0") = "0" And GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0") = "0" Then
        l_IntFormH = Screen.PrimaryScreen.Bounds.Bottom - 25
        l_intFormW = Screen.PrimaryScreen.Bounds.Right - 10
        If l_IntFormH > 884 Then l_IntFormH = 884
        If l_intFormW > 1168 Then l_intFormW = 1168

        l_intLeft = (Screen.PrimaryScreen.Bounds.Right - l_intFormW) / 2
        ' On 1024x768 the height is 743, so (768-743)/2=12.5. CInt rounds half to even, giving 12,
        ' and subtracting 12 yields a top of 0.
        l_intTop = CInt((Screen.PrimaryScreen.Bounds.Bottom - l_IntFormH) / 2) - 12
      Else
        gp_GetSetFormBounds(Me, l_intLeft, l_intTop, l_IntFormH, l_intFormW, 710, 810)
      End If

      'REFRESH DATABASE-DEPENDANT SETTINGS
      gp_FloodCustomLabels("ALL")
      subSetRefreshVars()
      gp_SetDecFormat()

      fp_DisplayCustomLabels()

      ' A saved State of "2" restores the window maximized, so the computed bounds are applied
      ' only in the normal branch. Both branches put the file version in the title.
      If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
        Me.WindowState = FormWindowState.Normal
        Me.SetBounds(l_intLeft, l_intTop, l_intFormW, l_IntFormH)

        ls_NewVersion = FileVersionInfo.GetVersionInfo _
                          (System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        Me.Text = "  BillQuick 2008      -      Version: " & ls_NewVersion
        System.Windows.Forms.Application.DoEvents()
      Else
        Me.WindowState = FormWindowState.Maximized
        ls_NewVersion = FileVersionInfo.GetVersionInfo _
                          (System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        Me.Text = "  BillQuick 2008      -      Version: " & ls_NewVersion
      End If
      ' When HIDEDBLOC is "-1", the database directory is left out of status item 1 and its
      ' tooltip.
      If GetRegistrySettings.gf_GetSettings("OTHER2", "HIDEDBLOC") = "-1" Then
        DefInstance.sbFrmMain.Items(1).Text = Trim(gs_CoName) & " (" & gs_UserID & ")"
        DefInstance.sbFrmMain.Items(1).ToolTipText = Trim(gs_CoName) & " (" & gs_UserID & ")"
      Else
        DefInstance.sbFrmMain.Items(1).Text = Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
        DefInstance.sbFrmMain.Items(1).ToolTipText = Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
      End If

      ' The form was hidden at the start so sizing and captions are not seen mid-change. If an
      ' exception occurs before this line, the form stays hidden.
      Me.Visible = True
      System.Windows.Forms.Application.DoEvents()

      'printer...
      ls_DLoc = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "LastPrinter", "")
      ' An empty saved name leaves the printer settings untouched.
      If ls_DLoc <> "" Then
        BillQuickPrinter.PrinterSettings.PrinterName = ls_DLoc
      End If

      ' BQ-350 QB integration
      fb_QBMsgOff = True
      ' The registry string converts implicitly to Boolean: "-1" or "1" gives True and "0" gives
      ' False.
      lb_QBFileSingleMode = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "QBFileModeSingle", "-1")

      fb_IgnoreToolClick = False
      GetStateButtonTool(MainMenu.Tools("mnuSingleMode")).Checked = lb_QBFileSingleMode
      fb_IgnoreToolClick = True

      lb = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "QB_DELETE", "1")
      fb_IgnoreToolClick = False
      GetStateButtonTool(MainMenu.Tools("MnuQbDelete")).Checked = lb
      fb_IgnoreToolClick = True

      lb = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "QB_MNUSUBSCRIBE", "0")
      fb_IgnoreToolClick = False
      GetStateButtonTool(MainMenu.Tools("MnuSubscribe")).Checked = lb
      fb_IgnoreToolClick = True

      ' lb still holds QB_MNUSUBSCRIBE here. When it is True, the bridge gets the single-mode flag
      ' and connection string before ConnectToQB(True) runs; otherwise any bridge reference is
      ' dropped.
      If lb Then
        MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks"
        g_objBQQB = New BQQBClient90.CBQQBBridge
        g_objBQQB.IsQBSingleMode = lb_QBFileSingleMode
        g_objBQQB.ConnectString = gs_ConnectString
        g_objBQQB.ConnectToQB(True)
      Else
        MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Sync With QuickBooks"
        g_objBQQB = Nothing
      End If
      fb_QBMsgOff = False

      ' BQ-67
      lb = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "SBASubscribed", "0")
      fb_IgnoreToolClick = False
      ' CBool("0") is False, so Checked ends up equal to the SBASubscribed setting. The same value
      ' is applied again below, with fb_IgnoreToolClick already True.
      If lb = CBool("0") Then
        GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = False
      Else
        GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = True
      End If

      fb_IgnoreToolClick = True
      lb = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "SBASubscribed", "0")
      If lb = CBool("0") Then
        GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = False
      Else
        GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = True
      End If

      MainMenu.ShowQuickCustomizeButton = True

      ' HIDE_EXP_BAR "1" hides the dock entirely and overrides the pinned setting.
      ' ExplorerBarPinned defaults to "True" and is converted implicitly to Boolean.
      If GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "HIDE_EXP_BAR", "0") = "1" Then
        DockfrmMain.Visible = False
      ElseIf GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "ExplorerBarPinned", "True") Then
        DockfrmMain.PinAll()
      Else
        DockfrmMain.UnpinAll()
      End If

      MainMenu.Tools("mnuHelpSearch").SharedProps.Visible = False
      ' Without a saved width, the current width is passed as the default, so it is kept.
      Me.WindowDockingArea1.Width = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "DockfrmMainWidth", Me.WindowDockingArea1.Width)

    Catch ex
      ' Any failure skips every remaining Load step.
      gp_ExceptionHandler(ex, False, True)

    End Try

  End Sub

  Private Sub fp_CloseOpenForms()

    On Error Resume Next
    Dim l_intI As Short
    Dim l_Form As Form
    Dim l_FormArray() As Form
    Dim l_strFormName As String
    Dim l_LastForm As Form

    If gb_NonMdi Then

      ' The upper bound is fixed when the loop starts. Decrementing l_intI after a close makes the
      ' loop re-read the same slot, which now holds the next form.
      For l_intI = 0 To System.Windows.Forms.Application.OpenForms.Count - 1
        l_Form = System.Windows.Forms.Application.OpenForms.Item(l_intI)

        ' Closing removes a form from OpenForms, so its index is reused. If the form just closed
        ' shows up again, that form did not close, and the loop stops.
        If l_Form Is l_LastForm Then Exit For

        ' frmMain itself is left open and stepped over.
        If l_Form.Name <> "frmMain" Then
          l_strFormName = l_Form.Name
          l_LastForm = l_Form
          l_Form.Close()
          l_Form.Dispose()
          l_intI = l_intI - 1
          fs_CurrentNavigator = ""
        End If

      Next l_intI

    Else

      ' MdiChildren returns an array snapshot, so closing children does not change the collection
      ' being iterated.
      l_FormArray = MdiChildren

      For Each l_Form In l_FormArray
        l_Form.Close()
        l_Form.Dispose()
        fs_CurrentNavigator = ""
      Next
      l_FormArray = Nothing
    End If
    l_Form = Nothing
    ' The global connection is closed last, after all forms are gone, and only if it is open.
    If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()
  End Sub

End Class
