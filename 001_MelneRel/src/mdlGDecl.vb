Option Strict Off
Option Explicit On
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports BQQuickBooksClient = BQQBClient90.clsQuickBooksClient

Module mdlGDecl
    Public gs_BQAPPName As String = "BillQuick"
    Public gi_TimerControlObject As System.Windows.Forms.Form
    ''' <summary>
    ''' The fields follow the layout Windows fills in for WM_GETMINMAXINFO, so their order and types
    ''' must not change.
    ''' </summary>
    Structure MINMAXINFO
        Dim ptReserved As POINTAPI
        Dim ptMaxSize As POINTAPI
        Dim ptMaxPosition As POINTAPI
        Dim ptMinTrackSize As POINTAPI
        Dim ptMaxTrackSize As POINTAPI
    End Structure

    ''' <summary>
    ''' Two 32-bit integers, matching the Windows POINT layout used inside MINMAXINFO.
    ''' </summary>
    Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure
    ''' <summary>
    ''' Every value is set explicitly and All sits at 13, below CreditMemo. A new member needs a
    ''' number not already used and must not be assumed to follow the last one.
    ''' </summary>
    Enum enTables
        Employees = 0
        Vendors = 1
        Clients = 2
        Projects = 3
        Activities = 4
        ExpenseCodes = 5
        Accounts = 6
        ExpenseLog = 7
        TimeEntries = 8
        Invoices = 9
        Payments = 10
        VendorBill = 11
        Estimates = 12
        All = 13
        CreditMemo = 14
        ' The QuickBooks sends and gets name the same lists: an index that a menu passes is the
        ' member of that list. Lists with no member above get a number of their own.
        tblEmployeeCode = Employees
        tblAccount = Accounts
        tblActivityCode = Activities
        tblExpenseCode = ExpenseCodes
        tblClient = Clients
        tblProject = Projects
        tblInvoice = Invoices
        tblPayment = Payments
        tblBill = VendorBill
        tables_EMPLOYEE = Employees
        tables_VENDOR = Vendors
        tables_Client = Clients
        tables_Project = Projects
        tables_Activity = Activities
        tables_Expense = ExpenseCodes
        tables_Invoice = Invoices
        tables_CreditMemo = CreditMemo
        tables_Est = Estimates
        tables_BillsFromVendors = VendorBill
        tables_Payment = Payments
        tables_ALL = All
        tables_Terms = 15
        tables_Draft = 16
        tblClosedTasks = 17
        tblprojecttask = 18
        tblinvoicemsg = 19
        tblProject_FT = 20
    End Enum


    ''' <summary>
    ''' The &amp; marks E as the menu access key. Both captions use the same key, so swapping one
    ''' for the other keeps the shortcut.
    ''' </summary>
    Public Const cSUBSCRIBE As String = "Real-Tim&e Sync With QuickBooks"

    Public Const cUNSUBSCRIBE As String = "Real-Tim&e Synchronization with QuickBooks"
    Public gb_EmailChange As Boolean 'indicate whether this is a change or new company
    Public gs_EmailBody As String 'temp storage of Email Body
    Public gs_ECPrefix As String 'Encapsulation Prefix
    Public gs_Table As String
    Public AppPath As String 'the application path
    Public gvi_NumOfPaidUsers As Short
    Public gl_NumofEmp As Long
    Public gi_ForceLogin As Integer
    Public gl_BQUsers As Long
    Public gs_ACPrefix As String
    Public Enum AF_STYLE
        None = 0 'normal column
        ResizeAllColumns = 1 'all columns resize
        ExtendLastColumn = 2 'last column is resized
    End Enum

    Public gs_GroupingType As String
    Public gs_IR As String
    Public gs_IRDays As String
    Public gs_ReportDir As String
    Public gs_InvoiceDir As String 'indicates what invoice dir
    Public gs_TEDProjectID As String 'The ProjectID holder when doing quick go to Time Entry Detail.
    Public gs_TEDTransactionID As String 'The TransactionID holder when doing quick go to Time Entry Detail.
    Public gs_TransactionIDs As String 'The TransactionID list to adjust when rate changes in Time Entry.
    Public gs_DetailType As String 'indicates what type of time entry detail we query
    Public gs_CoCity As String
    Public gs_CoState As String
    Public gs_CoZip As String
    Public gs_CoPhone As String
    Public gs_CoFax As String

    'Firedrake Production 3 F-16
    Public gi_ResizeProblem As Integer = 0
    'END Firedrake Production 3 F-16

    Public gs_fixedInvDef As String
    Public gs_HourlyInvDef As String
    Public gs_HnteInvDef As String
    Public gs_MarketingInvDef As String
    Public gl_TransID As String
    Public gs_OverheadInvDef As String
    Public gs_PercentageInvDef As String
    Public gs_RecurringInvDef As String
    Public gs_RnteInvDef As String
    Public gs_ManualInvDef As String
    'Add MemoCall 13 Feb 2004
    Public gs_MemoCall As String
    'End of Add
    Public gs_backupdir As String
    Public gs_DBName As String
    Public gs_JointInvDef As String
    Public g_dtEmployee As Date
    Public g_dtClient As Date
    Public g_dtProject As Date
    Public g_dtEG As Date
    Public g_dtCG As Date
    Public g_dtPG As Date
    Public g_dtAG As Date
    Public g_dtEXG As Date
    Public g_dtFeeSchedule As Date
    Public g_dtFeeScheduleExp As Date
    Public g_dtBudget As Date
    Public g_dtCliContact As Date
    Public g_dtSetting As Date
    Public g_dtBillRev As Date
    Public g_dtEstimate As Date
    Public g_dtCurrency As Date
    Public g_dtActivity As Date
    Public g_dtExpense As Date
    Public gs_CCAccountID As String
    Public gs_CCAccountPWD As String
    Public gs_CCAccountEmail As String
    Public gi_ShowCCOnInvoices As Short
    Public gs_CCWebLink As String
    Public gs_CCCurrencyType As String
    Public hCRPEMod As Long
    Public hCRWRAPMod As Long
    Public gs_AutoRuns As String
    Public gb_LogEvents As Boolean
    Public gs_SSmask As String
    Public g_dtTerms As Date

    Public Const SND_ASYNC As Short = &H1
    Public gs_LastInvNum As String
    Public gs_directory As String ' Careful with the default path of application
    Public gs_DBDir As String 'the direcory for bq.mdw & bq_data.mdw
    ''' <summary>
    ''' -1 places a window above all windows that are not topmost.
    ''' </summary>
    Public Const HWND_TOPMOST As Integer = -1
    Public Const GW_CHILD As Short = 5
    ''' <summary>
    ''' This is used with GetSystemMenu and EnableMenuItem to enable or grey out the window's Close
    ''' command.
    ''' </summary>
    Public Const SC_CLOSE As Integer = &HF060


    Public Const MF_BYCOMMAND As Integer = &H0
    Public Const MF_GRAYED As Integer = &H1
    ''' <summary>
    ''' MF_ENABLED and MF_BYCOMMAND are both 0, so combining them with Or adds nothing. Only
    ''' MF_GRAYED actually changes the item.
    ''' </summary>
    Public Const MF_ENABLED As Integer = &H0


    Public Const MOUSEEVENTF_LEFTUP As Integer = &H4
    'MemoIns 10 Apr 2003
    Public gsHelpFilePath As String
    'end 10 Apr 2003

    'Temp DB copy
    'Variable for temp DB copy for report generation
    Public gs_TempDBDir As String
    '/temp db copy

    Public Const WM_GETMINMAXINFO As Integer = &H24
    Public Const BIF_RETURNONLYFSDIRS As Integer = 1
    ''' <summary>
    ''' This is the Windows path limit in characters, and it is the size to allocate for path
    ''' buffers passed to these calls.
    ''' </summary>
    Public Const MAX_PATH As Integer = 260
    Public gs_fixedStaDef As String
    Public gs_HourlyStaDef As String
    Public gs_HNTEStaDef As String
    Public gs_PercentageStaDef As String
    Public gs_RecurringStaDef As String
    Public gs_RNTEStaDef As String
    Public gs_ManualStaDef As String
    Public gs_MarketingStaDef As String
    Public gs_OverheadStaDef As String
    Public gs_SkipExitWarn As String
    Public gs_PhoneMask As String
    Public gs_StateMask As String
    Public gs_ZipMask As String
    Public gs_ReportDesigner As String
    Public gs_SplitBRSetting() As String ' this is used to save Billing Rate settings from QB Wizard

    '-----------PARTIAL UPDATE CODE---------------
    Public Const msgInfoOK = 64 ' Application modal message box.
    ''' <summary>
    ''' 36 is Question (32) plus YesNo (4).
    ''' </summary>
    Public Const msgQYN = 36 ' Application modal message box.
    ''' <summary>
    ''' &amp;H10 is 16, which is Critical with the OK button only.
    ''' </summary>
    Public Const msgCOK = &H10 ' Application modal message box.
    ''' <summary>
    ''' &amp;H14 is 20, which is Critical (16) plus YesNo (4).
    ''' </summary>
    Public Const msgCYN = &H14 ' Application modal message box.

    'this is used by Project (Detail) to save Tab of Project and Employee/Vendor detail
    Public gs_Formload As String
    Public gs_Tab As String
    Public gs_ID As String
    Public gb_AddNewinProgress As Boolean 'is addnew in progress false = no, true = yes
    Public gi_AddNewMode As Short 'fixedfee=CmdAddNew.Tag(1), time=CmdAddNew.Tag(3), Standard=Others
    Public fi_AddNewMode As Short 'var used to communicate between start add new, add new and save add new
    'variable for rpt designer
    Public gs_SelectedRptPath As String
    '=========== added for paypal payments 8/7/2012
    Public gi_ShowPayPalOnInvoices As Integer
    Public gs_PayPalWebLink As String
    Public gs_PayPalAccountEmail As String
    Public gs_PayPalCurrencyType As String
    Public gs_Payment_Link_URL As String
    '=======================================================

    'instrument
    Public objBQInstrumentGlobal As BQInstrument90.clsInstrument

    Public Const SW_SHOW As Integer = 1

    ''' <summary>
    ''' The A aliases call the ANSI versions, so strings are passed as single-byte text in the
    ''' system code page. With SND_ASYNC the call returns without waiting for the sound to end.
    ''' </summary>
    Public Declare Function sndPlaySound Lib "WINMM.DLL" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' This blocks the calling thread. On the UI thread, the form stops repainting until it
    ''' returns.
    ''' </summary>
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        System.Threading.Thread.Sleep(dwMilliseconds) ' kernel32's Sleep exists only on Windows
    End Sub
    Public Declare Function GetWindow Lib "user32" (ByVal hwnd As Integer, ByVal wCmd As Integer) As Integer
    Public Declare Function MoveWindow Lib "user32" (ByVal hwnd As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
    Public Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As Integer, ByVal bRevert As Integer) As Integer
    Public Declare Function EnableMenuItem Lib "user32" (ByVal hwnd As Integer, ByVal uIDEnableItem As Integer, ByVal enable As Integer) As Integer
    Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    ''' <summary>Copies a file as kernel32's CopyFileA did (which exists only on Windows): nonzero on success.</summary>
    Public Function CopyFile(ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal bFailIfExists As Integer) As Long
        Try
            System.IO.File.Copy(lpExistingFileName, lpNewFileName, bFailIfExists = 0)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Declare Function CHOOSECOLOR_Renamed Lib "comdlg32.dll" Alias "ChooseColorA" (ByRef pChoosecolor As mdlGProc.CHOOSECOLOR) As Integer
    ''' <summary>
    ''' Each handle returned here needs a matching FreeLibrary call, or the DLL stays loaded.
    ''' </summary>
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer

    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' The field order must match what the folder-browse call expects in memory. Reordering or
    ''' resizing fields breaks the call.
    ''' </summary>
    Public Structure BrowseInfo
        Dim hWndOwner As Integer
        Dim pIDLRoot As Integer
        Dim pszDisplayName As Integer
        Dim lpszTitle As Integer
        Dim ulFlags As Integer
        Dim lpfnCallback As Integer
        Dim lParam As Integer
        Dim iImage As Integer
    End Structure

    ''' <summary>
    ''' The field order must match the Windows open-file dialog structure. lStructSize has to hold
    ''' the size of this structure before it is passed.
    ''' </summary>
    Structure OPENFILENAME 'to select a file
        Dim lStructSize As Integer
        Dim hWndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustFilter As Integer
        Dim nFilterIndex As Integer
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Structure

    Public gb_Allow As Boolean = False

    Public gsFindCalledFrom As String = ""
    Public gs_MainServiceTax As String = ""
    Public gs_MainExpenseTax As String = ""
    Public gs_AutoUpdateFolder As String = ""
    Public gs_LastProjectID As String = ""

    Public gs_MemoFont As String = "Verdana"
    ''' <summary>
    ''' The size is kept as text and must convert to a number wherever a font is built from it.
    ''' </summary>
    Public gs_MemoFontSize As String = "8"

    Public gi_AutoProjectID As Short = 0
    Public gi_AllowFontChange As Short = 1
    Public gi_AllowQBDelete As Short = 0
    Public gi_AllowQBDeletePrefs As Short = 0

    Public gi_AutoMatchOff As Short = 0

    ''' <summary>
    ''' A VB array bound is the last index, so this holds five entries, 0 to 4. The same applies to
    ''' the label arrays below; for example, (15) gives 16 slots.
    ''' </summary>
    Public gs_hotfile(4) As String

    Public gs_CoName As String = ""
    Public gb_InEvalMode As Boolean = False
    Public gs_CoAddress As String = ""
    Public gs_CoEmail As String = ""
    Public gs_CoAddress2 As String = ""
    Public gs_LicKey As String = ""
    Public gb_SecurityOn As Boolean = False
    Public gs_SplitEmpSecSetting(10) As String ' this is used to save loaded Emp Security Settings
    Public gs_SplitExpenseSecSetting(10) As String 'this is used to save loaded Expense Security setting
    Public gs_SplitSFSSetting(5) As String
    Public gs_Company_CusLabels(15) As String
    Public gs_Client_CusLabels(17) As String
    Public gs_Project_CusLabels(17) As String
    Public gs_Employee_CusLabels(19) As String
    Public gs_TimeEntry_CusLabels(4) As String
    Public gs_ExpenseLog_CusLabels(4) As String
    Public gs_Vendor_CusLabels(17) As String
    Public gs_ClientContact_CusLabels(11) As String
    Public gs_ActivityCode_CusLabels(4) As String 'ActivityCode,ActivityDesc,TaskProcedure and Side, Hidden.
    Public gs_ExpenseCode_CusLabels(4) As String
    ''' <summary>
    ''' A bound of 0 still allocates one element, index 0.
    ''' </summary>
    Public gs_Budget_Cuslabels(0) As String
    Public gs_Estimate_Cuslabels(0) As String
    Public gs_PO_Cuslabels(0) As String
    Public gs_Company_CusLabelsType(4) As String
    Public gs_Client_CusLabelsType(4) As String
    Public gs_Employee_CusLabelsType(4) As String
    Public gs_Project_CusLabelsType(6) As String
    Public gs_Vendor_CusLabelsType(4) As String

    ''' <summary>
    ''' The permission flags start as allowed. Access is only restricted once something sets them to
    ''' False.
    ''' </summary>
    Public gb_UserPrinter As Boolean = False
    Public gbAllowUpdPostedBudg As Boolean = True
    Public gbAllowAddNew As Boolean = True
    Public gbAllowUpdate As Boolean = True
    Public gbAllowDeleteBudg As Boolean = True
    Public gbAllowDelete As Boolean = True
    Public gbRUDNurBudg As Boolean = False
    Public gbAllowPrint As Boolean = True
    Public fbAllowDelete As Boolean = True

    Public Sub gp_Navigate(ByVal frm As System.Windows.Forms.Form, ByVal WebPageURL As String)
        Dim retval As Integer
        ' The last argument 1 is SW_SHOW, and "open" hands the URL to whatever program the system
        ' has registered for it. A return of 32 or less means nothing opened, and that result is
        ' not checked here.
        retval = ShellExecute(frm.Handle, "open", WebPageURL, "", "", 1)
    End Sub


    Public gs_EfsArray(6) As String

    Private Declare Function GetDesktopWindow Lib "user32" Alias "GetDesktopWindow" () As Integer
    Private Declare Function GetDC Lib "user32" Alias "GetDC" (ByVal hwnd As Integer) As Integer
    Private Declare Function GetDeviceCaps Lib "gdi32" Alias "GetDeviceCaps" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    Private Const LOGPIXELSX As Integer = 88
    Private Const LOGPIXELSY As Integer = 90
    Private Declare Function ReleaseDC Lib "user32" Alias "ReleaseDC" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer

    Public Function gf_GetScreenDpi() As Short
        Dim DeskWin As Integer
        Dim DC As Integer
        Dim RetNum As Integer
        ' Only the horizontal DPI is read and used for both axes. It is 96 at 100% Windows scaling
        ' and 144 at 150%. The screen is read through GDI+, as user32's GetDesktopWindow and GetDC
        ' exist only on Windows.
        Using lo_Screen As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            RetNum = CInt(lo_Screen.DpiX)
        End Using
        gf_GetScreenDpi = RetNum
        ' Besides returning the value, this stores it in mdlGProc.gi_CurrentDpi, so calling it
        ' also changes shared state that other code reads.
        mdlGProc.gi_CurrentDpi = CType(RetNum, Short)
    End Function

End Module
