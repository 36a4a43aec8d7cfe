<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Shared m_vb6FormDefInstance As frmMain
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' The one main window of the program. A disposed window is replaced by a new one.
    ''' </summary>
    Public Shared Property DefInstance() As frmMain
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMain)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Friend WithEvents _frmMain_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents diaFileOpen As System.Windows.Forms.OpenFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MainMenuBar")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFile")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFileNew")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewAccDB")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewMSDEDB")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewSSDB")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewMYSQLDB")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewOracleDB")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFileOpen")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenADB")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenMSDEDB")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenSSDB")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenMYSQLDB")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenOracleDB")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFileOpenSample")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenSample")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenARCSample")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenACCSample")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenCONSample")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenLEGSample")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuUpAccToSS")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBQWind2")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBQTS")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileLogin")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSecurity")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLicUserMgt")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLogViewer")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFilePrinterSetup")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpRegister")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetUpdates")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist1")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist2")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist3")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist4")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileExit")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBQWind2")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileLogin")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFilePrinterSetup")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpRegister")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist1")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileExit")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuEdit")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEditFind")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEditPasteSpecial")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFieldChooser")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFieldChooser")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuView")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsCompany")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewEmployee")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewClient")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewActivity")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewExpense")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewFee")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewFeeExp")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuVendors")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewClientContact")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTerms")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessages")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewReminders")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewNavigator")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNavBM")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpBillQuickWeb")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewClientContact")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewNavigator")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpBillQuickWeb")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuProjects")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsReview")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectControl")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDocManagement")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsBudget")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsEstimate")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectJournal")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsBudget")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectJournal")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuTimeExpense")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSheetView")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsExpense")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCalendarView")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSimpleTC")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewTimer")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReviewer")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNavTE")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewTimer")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNavTE")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuBilling")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingSchedule")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingReview")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingManInv")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingInvoiceReview")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingStatements")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingApply")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRetainerH")
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProcessCC")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDownloadCCPayments")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNavBilling")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingApply")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProcessCC")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNavBilling")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuReports")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReportsStandard")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMoreReports")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReportsDesign")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReportList")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuMemorizedReports")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuActivity")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivityCode")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivitySummary")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivity2")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivity3")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExpenseCodes")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExpenseSummary")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company5")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAging")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingReport")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingSummary")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingOverPayments")
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingClientAddress")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingAsOf")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingSummaryCredits")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnalysis")
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuWipAr")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuWipArSummary")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis1")
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis2")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis3")
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis4")
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis5")
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis6")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis7")
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis8")
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis9")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis10")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis11")
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis12")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuBillings")
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuClientPaymentDetails")
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuVBStatus")
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuVBStatusSummary")
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenPO")
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuInvoiceRegisterCost")
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBS")
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling1")
        Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling2")
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling3")
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling4")
        Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling5")
        Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling6")
        Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling7")
        Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling8")
        Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdPrjDetails")
        Dim ButtonTool135 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdPrjSummary")
        Dim ButtonTool136 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdEmpDetails")
        Dim ButtonTool137 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdEmpSummary")
        Dim ButtonTool138 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBSClient")
        Dim ButtonTool139 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBSProject")
        Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuTR")
        Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPB")
        Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnubilling17")
        Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnubilling18")
        Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnubilling19")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuClient")
        Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuClient1")
        Dim ButtonTool146 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuClient2")
        Dim ButtonTool147 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient3")
        Dim ButtonTool148 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient4")
        Dim ButtonTool149 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient5")
        Dim ButtonTool150 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient6")
        Dim ButtonTool151 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient7")
        Dim ButtonTool152 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient8")
        Dim ButtonTool153 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient9")
        Dim ButtonTool154 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient10")
        Dim ButtonTool155 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient11")
        Dim ButtonTool156 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient12")
        Dim ButtonTool157 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient13")
        Dim ButtonTool158 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient14")
        Dim ButtonTool159 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient15")
        Dim ButtonTool160 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient16")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuCompany")
        Dim ButtonTool161 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProfitandLoss")
        Dim ButtonTool162 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCoA")
        Dim ButtonTool163 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company1")
        Dim ButtonTool164 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company2")
        Dim ButtonTool165 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company3")
        Dim ButtonTool166 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company4")
        Dim ButtonTool167 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company6")
        Dim ButtonTool168 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company7")
        Dim ButtonTool169 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company8")
        Dim ButtonTool170 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company9")
        Dim ButtonTool171 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company10")
        Dim ButtonTool172 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company11")
        Dim ButtonTool173 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("company12")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuEmployee")
        Dim ButtonTool174 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee1")
        Dim ButtonTool175 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee2")
        Dim ButtonTool176 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee3")
        Dim ButtonTool177 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee4")
        Dim ButtonTool178 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee5")
        Dim ButtonTool179 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee6")
        Dim ButtonTool180 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee7")
        Dim ButtonTool181 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee8")
        Dim ButtonTool182 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee9")
        Dim ButtonTool183 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee10")
        Dim ButtonTool184 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee11")
        Dim ButtonTool185 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee12")
        Dim ButtonTool186 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee13")
        Dim ButtonTool187 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuEmpComTime")
        Dim ButtonTool188 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuemployee14")
        Dim ButtonTool189 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuemployee15")
        Dim ButtonTool190 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuemployee16")
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuPayment")
        Dim ButtonTool191 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPayments1")
        Dim ButtonTool192 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPayments2")
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuProject")
        Dim ButtonTool193 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBudgetforPhased")
        Dim ButtonTool194 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject1")
        Dim ButtonTool195 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject2")
        Dim ButtonTool196 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject3")
        Dim ButtonTool197 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject4")
        Dim ButtonTool198 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject5")
        Dim ButtonTool199 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject6")
        Dim ButtonTool200 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject7")
        Dim ButtonTool201 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject8")
        Dim ButtonTool202 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject9")
        Dim ButtonTool203 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject10")
        Dim ButtonTool204 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject11")
        Dim ButtonTool205 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject12")
        Dim ButtonTool206 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject13")
        Dim ButtonTool207 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject14")
        Dim ButtonTool208 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject15")
        Dim ButtonTool209 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject16")
        Dim ButtonTool210 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject17")
        Dim ButtonTool211 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject18")
        Dim ButtonTool212 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject19")
        Dim ButtonTool213 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject20")
        Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuMemorizedReports")
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuActivity")
        Dim PopupMenuTool23 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSettings")
        Dim ButtonTool214 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsPreferences")
        Dim ButtonTool215 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsSystem")
        Dim ButtonTool216 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCustomLabel")
        Dim ButtonTool217 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmpControl")
        Dim ButtonTool218 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCurrencyMultiplier")
        Dim ButtonTool219 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAutoComplete")
        Dim ButtonTool220 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmpControl")
        Dim PopupMenuTool24 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSettingsUtils")
        Dim ButtonTool221 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQuickUpdate")
        Dim ButtonTool222 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuImportExport")
        Dim ButtonTool223 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuImportAC")
        Dim ButtonTool224 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileBackup")
        Dim ButtonTool225 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileRestore")
        Dim ButtonTool226 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuArchive")
        Dim PopupMenuTool25 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuChange")
        Dim ButtonTool227 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeEmployeeID")
        Dim ButtonTool228 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeVendorID")
        Dim ButtonTool229 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeClientID")
        Dim ButtonTool230 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeProjectID")
        Dim ButtonTool231 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeActivityID")
        Dim ButtonTool232 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeExpenseID")
        Dim ButtonTool233 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeSFSID")
        Dim ButtonTool234 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeEFSID")
        Dim ButtonTool235 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeBudgetID")
        Dim ButtonTool236 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeEstimateID")
        Dim PopupMenuTool26 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuRepairDB")
        Dim ButtonTool237 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsRepair")
        Dim ButtonTool238 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsRepairOtherTables")
        Dim ButtonTool239 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsTime")
        Dim ButtonTool240 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsExpense")
        Dim ButtonTool241 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("munUtilsRecalcAccount")
        Dim ButtonTool242 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsCloseGlobal")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuCustomLabelsOff", "")
        Dim ButtonTool243 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileBackup")
        Dim PopupMenuTool27 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuChange")
        Dim ButtonTool244 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsCloseGlobal")
        Dim PopupMenuTool28 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuIntegration")
        Dim PopupMenuTool29 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuQB")
        Dim ButtonTool245 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSettings")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuSubscribe", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuSingleMode", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("MnuQbDelete", "")
        Dim ButtonTool246 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuBQQBWiz")
        Dim ButtonTool247 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuBQQBSM")
        Dim PopupMenuTool30 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuQBSend")
        Dim ButtonTool248 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendEmployee")
        Dim ButtonTool249 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQBSendVendors")
        Dim ButtonTool250 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendClients")
        Dim ButtonTool251 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendProjects")
        Dim ButtonTool252 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendAccounts")
        Dim ButtonTool253 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendActivity")
        Dim ButtonTool254 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendExpense")
        Dim ButtonTool255 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendPrjExpense")
        Dim ButtonTool256 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendTimeEntries")
        Dim ButtonTool257 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendInvoice")
        Dim ButtonTool258 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendPayment")
        Dim ButtonTool259 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendVendorBills")
        Dim ButtonTool260 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendAll")
        Dim ButtonTool261 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendAll")
        Dim PopupMenuTool31 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuQBGet")
        Dim ButtonTool262 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFEmployee")
        Dim ButtonTool263 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetVendors")
        Dim ButtonTool264 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFCustomers")
        Dim ButtonTool265 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFJobs")
        Dim ButtonTool266 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFAccounts")
        Dim ButtonTool267 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFActivity")
        Dim ButtonTool268 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFExpCodes")
        Dim ButtonTool269 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFJobExp")
        Dim ButtonTool270 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFTimeEntries")
        Dim ButtonTool271 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFInvoice")
        Dim ButtonTool272 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFPayments")
        Dim ButtonTool273 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFVendorBills")
        Dim ButtonTool274 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFEstimates")
        Dim ButtonTool275 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFAll")
        Dim ButtonTool276 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFAll")
        Dim PopupMenuTool32 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuQBRpt")
        Dim ButtonTool277 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbClient")
        Dim ButtonTool278 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbEmployee")
        Dim ButtonTool279 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbVendor")
        Dim ButtonTool280 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbProject")
        Dim ButtonTool281 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbService")
        Dim ButtonTool282 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbExpense")
        Dim ButtonTool283 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbExpenses")
        Dim ButtonTool284 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbTE")
        Dim ButtonTool285 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbInvoice")
        Dim ButtonTool286 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbPayment")
        Dim ButtonTool287 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAboutQB")
        Dim ButtonTool288 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuBQQBWiz")
        Dim PopupMenuTool33 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuQBSend")
        Dim ButtonTool289 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAboutQB")
        Dim PopupMenuTool34 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSBA")
        Dim ButtonTool290 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSBASyncSettings")
        Dim PopupMenuTool35 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendToSBA")
        Dim ButtonTool291 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAActivities")
        Dim ButtonTool292 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAExpenseItems")
        Dim ButtonTool293 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAEmployees")
        Dim ButtonTool294 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAVendors")
        Dim ButtonTool295 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAClients")
        Dim ButtonTool296 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAProjects")
        Dim ButtonTool297 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBATimeEntries")
        Dim ButtonTool298 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAInvoices")
        Dim ButtonTool299 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAPayments")
        Dim ButtonTool300 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAAll")
        Dim ButtonTool301 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAAll")
        Dim PopupMenuTool36 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuGetFromSBA")
        Dim ButtonTool302 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAServiceItems")
        Dim ButtonTool303 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAChargeItems")
        Dim ButtonTool304 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAEmployees")
        Dim ButtonTool305 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAVendors")
        Dim ButtonTool306 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAClients")
        Dim ButtonTool307 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAJobs")
        Dim ButtonTool308 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAExpenses")
        Dim ButtonTool309 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBATimeEntries")
        Dim ButtonTool310 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAInvoices")
        Dim ButtonTool311 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAPayments")
        Dim ButtonTool312 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAAll")
        Dim ButtonTool313 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAAll")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuSubscribeSBA", "")
        Dim ButtonTool314 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuBQSBAWiz")
        Dim ButtonTool315 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAboutMG")
        Dim PopupMenuTool37 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendToSBA")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuSubscribeSBA", "")
        Dim ButtonTool316 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAboutMG")
        Dim PopupMenuTool38 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuPT")
        Dim ButtonTool317 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPTSyncSettings")
        Dim PopupMenuTool39 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendToPT")
        Dim ButtonTool318 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTActivities")
        Dim ButtonTool319 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTExpenseItems")
        Dim ButtonTool320 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTEmployees")
        Dim ButtonTool321 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTVendors")
        Dim ButtonTool322 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTClients")
        Dim ButtonTool323 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTProjects")
        Dim ButtonTool324 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTTimeEntries")
        Dim ButtonTool325 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTInvoices")
        Dim ButtonTool326 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTPayments")
        Dim ButtonTool327 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTAll")
        Dim ButtonTool328 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTAll")
        Dim PopupMenuTool40 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuGetFromPT")
        Dim ButtonTool329 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTServiceItems")
        Dim ButtonTool330 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTChargeItems")
        Dim ButtonTool331 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTEmployees")
        Dim ButtonTool332 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTVendors")
        Dim ButtonTool333 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTClients")
        Dim ButtonTool334 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTJobs")
        Dim ButtonTool335 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTExpenses")
        Dim ButtonTool336 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTTimeEntries")
        Dim ButtonTool337 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTInvoices")
        Dim ButtonTool338 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTPayments")
        Dim ButtonTool339 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTAll")
        Dim ButtonTool340 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTAll")
        Dim ButtonTool341 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPTAbout")
        Dim PopupMenuTool41 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendToPT")
        Dim ButtonTool342 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPTAbout")
        Dim PopupMenuTool42 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuMYOB")
        Dim ButtonTool343 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMYOBSyncSettings")
        Dim PopupMenuTool43 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendToMYOB")
        Dim ButtonTool344 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBActivities")
        Dim ButtonTool345 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBExpenseItems")
        Dim ButtonTool346 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBEmployees")
        Dim ButtonTool347 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBVendors")
        Dim ButtonTool348 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBClients")
        Dim ButtonTool349 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBProjects")
        Dim ButtonTool350 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBTimeEntries")
        Dim ButtonTool351 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBInvoices")
        Dim ButtonTool352 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBPayments")
        Dim ButtonTool353 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBAll")
        Dim ButtonTool354 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBAll")
        Dim PopupMenuTool44 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuGetFromMYOB")
        Dim ButtonTool355 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBActivities")
        Dim ButtonTool356 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBExpenses")
        Dim ButtonTool357 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBEmployees")
        Dim ButtonTool358 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBVendors")
        Dim ButtonTool359 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBClients")
        Dim ButtonTool360 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBJobs")
        Dim ButtonTool361 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBTimeEntries")
        Dim ButtonTool362 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBInvoices")
        Dim ButtonTool363 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBPayments")
        Dim ButtonTool364 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBAll")
        Dim ButtonTool365 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBAll")
        Dim ButtonTool366 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMYOBAbout")
        Dim PopupMenuTool45 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendToMYOB")
        Dim ButtonTool367 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMYOBAbout")
        Dim PopupMenuTool46 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuExportInvToLedes")
        Dim ButtonTool368 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLedes1998Format")
        Dim ButtonTool369 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLedes2KXML")
        Dim ButtonTool370 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAboutLedes")
        Dim ButtonTool371 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAboutLedes")
        Dim PopupMenuTool47 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuExportInvToLedes")
        Dim PopupMenuTool48 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Wizards")
        Dim ButtonTool372 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuInterview")
        Dim ButtonTool373 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("menuProject")
        Dim ButtonTool374 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("menuClient")
        Dim ButtonTool375 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("menuEmployee")
        Dim ButtonTool376 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuACWizard")
        Dim ButtonTool377 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExpWizard")
        Dim ButtonTool378 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSFSWiz")
        Dim ButtonTool379 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEFSWiz")
        Dim ButtonTool380 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("menuPhasedInv")
        Dim ButtonTool381 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBAWWiz")
        Dim ButtonTool382 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("menuProject")
        Dim ButtonTool383 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("menuPhasedInv")
        Dim PopupMenuTool49 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("KeyAccounts")
        Dim ButtonTool384 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPurchaseOrder")
        Dim ButtonTool385 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewExistingPO")
        Dim ButtonTool386 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReceiveItems")
        Dim ButtonTool387 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReceiveBill")
        Dim ButtonTool388 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kVendorBills")
        Dim ButtonTool389 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChartOfAccount")
        Dim ButtonTool390 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChartOfAccount")
        Dim PopupMenuTool50 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kAddOns")
        Dim ButtonTool391 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("keTools")
        Dim ButtonTool392 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAgent")
        Dim ButtonTool393 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssistant")
        Dim PopupMenuTool51 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")
        Dim ButtonTool394 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpContents")
        Dim ButtonTool395 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpSearch")
        Dim ButtonTool396 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpFAQ")
        Dim ButtonTool397 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpAbout")
        Dim ButtonTool398 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpAbout")
        Dim ButtonTool399 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFind")
        Dim ButtonTool400 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCompany")
        Dim ButtonTool401 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmp")
        Dim ButtonTool402 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClient")
        Dim ButtonTool403 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProj")
        Dim ButtonTool404 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProjCtrl")
        Dim ButtonTool405 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KDocMng")
        Dim ButtonTool406 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAC")
        Dim ButtonTool407 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEC")
        Dim ButtonTool408 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kVendor")
        Dim ButtonTool409 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFS")
        Dim ButtonTool410 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFSExp")
        Dim ButtonTool411 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBudget")
        Dim ButtonTool412 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KEstimate")
        Dim ButtonTool413 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTE")
        Dim ButtonTool414 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEL")
        Dim ButtonTool415 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTimer")
        Dim ButtonTool416 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCalView")
        Dim ButtonTool417 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBS")
        Dim ButtonTool418 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBR")
        Dim ButtonTool419 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMI")
        Dim ButtonTool420 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kIR")
        Dim ButtonTool421 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPayment")
        Dim ButtonTool422 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KRetainer")
        Dim ButtonTool423 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRpts")
        Dim ButtonTool424 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSecurity")
        Dim ButtonTool425 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrefs")
        Dim ButtonTool426 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSet")
        Dim ButtonTool427 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCustLabel")
        Dim ButtonTool428 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReminder")
        Dim ButtonTool429 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChange")
        Dim ButtonTool430 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNav")
        Dim ButtonTool431 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOnline")
        Dim ButtonTool432 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool433 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCompany")
        Dim ButtonTool434 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAC")
        Dim ButtonTool435 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTE")
        Dim ButtonTool436 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBS")
        Dim ButtonTool437 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRpts")
        Dim ButtonTool438 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSecurity")
        Dim ButtonTool439 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNav")
        Dim ButtonTool440 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChangePassword")
        Dim ButtonTool441 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreditMemo")
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem13 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem14 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem15 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem16 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem17 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem18 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem19 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem20 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem21 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem22 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem23 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem24 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem25 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem26 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem27 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem28 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem29 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Me.MainMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.DockfrmMain = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.MainExpBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
        Me.MainTabbedCtr = New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager(Me.components)
        Me.sbFrmMain = New System.Windows.Forms.StatusStrip
        Me.Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Panel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.PrtDialog = New System.Windows.Forms.PrintDialog
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.diaFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.BillQuickPrinter = New System.Drawing.Printing.PrintDocument
        CType(Me.MainMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockfrmMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        CType(Me.MainExpBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainTabbedCtr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sbFrmMain.SuspendLayout()
        Me.SuspendLayout()
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 604)
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainMenu
        '
        'MainMenu
        '
        Me.MainMenu.DesignerFlags = 1
        Me.MainMenu.DockWithinContainer = Me
        Me.MainMenu.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainMenu.MdiMergeable = False
        Me.MainMenu.ShowFullMenusDelay = 500
        Me.MainMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFile"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuEdit"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuView"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuProjects"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuTimeExpense"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuBilling"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuReports"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSettings"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSettingsUtils"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuIntegration"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Wizards"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("KeyAccounts"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kAddOns"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")})
        UltraToolbar1.Text = "Menu Bar"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("kFind"), ButtonTool433, New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmp"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kClient"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kProj"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kProjCtrl"), New Infragistics.Win.UltraWinToolbars.ButtonTool("KDocMng"), ButtonTool434, New Infragistics.Win.UltraWinToolbars.ButtonTool("kEC"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kVendor"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kFS"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kFSExp"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kBudget"), New Infragistics.Win.UltraWinToolbars.ButtonTool("KEstimate"), ButtonTool435, New Infragistics.Win.UltraWinToolbars.ButtonTool("kEL"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kTimer"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kCalView"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kSimpleTC"), ButtonTool436, New Infragistics.Win.UltraWinToolbars.ButtonTool("kBR"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kMI"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kIR"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kPayment"), New Infragistics.Win.UltraWinToolbars.ButtonTool("KRetainer"), ButtonTool437, ButtonTool438, New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrefs"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kSet"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kCustLabel"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kReminder"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kChange"), ButtonTool439, New Infragistics.Win.UltraWinToolbars.ButtonTool("kOnline"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")})
        UltraToolbar2.Text = "Standard"
        Me.MainMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        ButtonTool1.SharedProps.Caption = "&Access Data File..."
        ButtonTool2.SharedProps.Caption = "&MSDE Database..."
        ButtonTool3.SharedProps.Caption = "&SQL Server Database..."
        ButtonTool4.SharedProps.Caption = "M&ySQL Database..."
        ButtonTool5.SharedProps.Caption = "&Oracle Database..."
        PopupMenuTool2.SharedProps.Caption = "&New Company"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewAccDB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewMSDEDB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewSSDB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewMYSQLDB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewOracleDB")})
        ButtonTool6.SharedProps.Caption = "&Access Data File..."
        ButtonTool7.SharedProps.Caption = "&MSDE Database..."
        ButtonTool8.SharedProps.Caption = "&SQL Server Database..."
        ButtonTool9.SharedProps.Caption = "M&ySQL Database..."
        ButtonTool10.SharedProps.Caption = "&Oracle Database..."
        PopupMenuTool3.SharedProps.Caption = "&Open Company"
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenADB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenMSDEDB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenSSDB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenMYSQLDB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenOracleDB")})
        ButtonTool11.SharedProps.Caption = "&Service"
        ButtonTool12.SharedProps.Caption = "&Architectural/Engineering"
        ButtonTool13.SharedProps.Caption = "A&ccounting"
        ButtonTool14.SharedProps.Caption = "C&onsulting"
        ButtonTool15.SharedProps.Caption = "&Legal"
        PopupMenuTool4.SharedProps.Caption = "Open Sa&mple Company"
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenSample"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenARCSample"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenACCSample"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenCONSample"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenLEGSample")})
        ButtonTool16.SharedProps.Caption = "&Upsize Access Data File to SQL Server..."
        ButtonTool17.SharedProps.Caption = "&Wind2 FMS Conversion..."
        ButtonTool18.SharedProps.Caption = "&Timeslips Conversion..."
        ButtonTool19.SharedProps.Caption = "&Login..."
        ButtonTool20.SharedProps.Caption = "Securit&y"
        ButtonTool21.SharedProps.Caption = "Licensed &Users..."
        ButtonTool22.SharedProps.Caption = "Log &Viewer"
        ButtonTool23.SharedProps.Caption = "&Printer Setup..."
        ButtonTool24.SharedProps.Caption = "&Register BillQuick..."
        ButtonTool25.SharedProps.Caption = "Get Up&dates..."
        ButtonTool26.SharedProps.Caption = "1"
        ButtonTool26.SharedProps.Visible = False
        ButtonTool27.SharedProps.Caption = "2"
        ButtonTool27.SharedProps.Visible = False
        ButtonTool28.SharedProps.Caption = "3"
        ButtonTool28.SharedProps.Visible = False
        ButtonTool29.SharedProps.Caption = "4"
        ButtonTool29.SharedProps.Visible = False
        ButtonTool30.SharedProps.Caption = "E&xit"
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        ButtonTool32.InstanceProps.IsFirstInGroup = True
        ButtonTool33.InstanceProps.IsFirstInGroup = True
        ButtonTool34.InstanceProps.IsFirstInGroup = True
        ButtonTool35.InstanceProps.IsFirstInGroup = True
        ButtonTool36.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.SharedProps.Caption = "&File"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFileNew"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFileOpen"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFileOpenSample"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuUpAccToSS"), ButtonTool31, New Infragistics.Win.UltraWinToolbars.ButtonTool("kBQTS"), ButtonTool32, New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSecurity"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kLicUserMgt"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kLogViewer"), ButtonTool33, ButtonTool34, New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetUpdates"), ButtonTool35, New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileHotlist4"), ButtonTool36})
        ButtonTool37.SharedProps.Caption = "&Find..."
        ButtonTool37.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        ButtonTool38.SharedProps.Caption = "Paste &Special..."
        ButtonTool39.SharedProps.Caption = "Field &Chooser"
        ButtonTool440.SharedProps.Caption = "Change &Password..."
        ButtonTool40.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5.SharedProps.Caption = "&Edit"
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEditFind"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEditPasteSpecial"), ButtonTool40, New Infragistics.Win.UltraWinToolbars.ButtonTool("kChangePassword")})
        ButtonTool41.SharedProps.Caption = "1. Company"
        ButtonTool42.SharedProps.Caption = "2. Employees"
        ButtonTool43.SharedProps.Caption = "3. Clients"
        ButtonTool44.SharedProps.Caption = "4. Activity Codes"
        ButtonTool45.SharedProps.Caption = "5. Expense Codes"
        ButtonTool46.SharedProps.Caption = "6. Service Fee Schedules"
        ButtonTool47.SharedProps.Caption = "7. Expense Fee Schedules"
        ButtonTool48.SharedProps.Caption = "8. &Vendor"
        ButtonTool49.SharedProps.Caption = "Client C&ontacts"
        ButtonTool50.SharedProps.Caption = "&Terms"
        ButtonTool51.SharedProps.Caption = "&Messages"
        ButtonTool52.SharedProps.Caption = "&Reminders"
        ButtonTool53.SharedProps.Caption = "&Navigator"
        ButtonTool54.SharedProps.Caption = "&Business Manager"
        ButtonTool55.SharedProps.Caption = "BillQuick &Online"
        ButtonTool56.InstanceProps.IsFirstInGroup = True
        ButtonTool57.InstanceProps.IsFirstInGroup = True
        ButtonTool58.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.SharedProps.Caption = "&View"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsCompany"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewEmployee"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewClient"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewActivity"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewExpense"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewFee"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewFeeExp"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuVendors"), ButtonTool56, New Infragistics.Win.UltraWinToolbars.ButtonTool("kTerms"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessages"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewReminders"), ButtonTool57, New Infragistics.Win.UltraWinToolbars.ButtonTool("kNavBM"), ButtonTool58})
        ButtonTool59.SharedProps.Caption = "Create/Review Project"
        ButtonTool60.SharedProps.Caption = "Project Control"
        ButtonTool61.SharedProps.Caption = "&Document Management"
        ButtonTool62.SharedProps.Caption = "Budget"
        ButtonTool63.SharedProps.Caption = "Estimate"
        ButtonTool64.SharedProps.Caption = "Project Journal"
        ButtonTool65.InstanceProps.IsFirstInGroup = True
        ButtonTool66.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.SharedProps.Caption = "&Project"
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsReview"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectControl"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDocManagement"), ButtonTool65, New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsEstimate"), ButtonTool66})
        ButtonTool67.SharedProps.Caption = "&Time Entry"
        ButtonTool68.SharedProps.Caption = "Expense Log"
        ButtonTool69.SharedProps.Caption = "&Calendar View"
        ButtonTool70.SharedProps.Caption = "&Simple Time Card"
        ButtonTool71.SharedProps.Caption = "T&imer"
        ButtonTool72.SharedProps.Caption = "Time &Reviewer"
        ButtonTool73.SharedProps.Caption = "Time && Expense &Navigator"
        ButtonTool74.InstanceProps.IsFirstInGroup = True
        ButtonTool75.InstanceProps.IsFirstInGroup = True
        PopupMenuTool8.SharedProps.Caption = "&Time && Expense"
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSheetView"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProjectsExpense"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCalendarView"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kSimpleTC"), ButtonTool74, New Infragistics.Win.UltraWinToolbars.ButtonTool("kReviewer"), ButtonTool75})
        ButtonTool76.SharedProps.Caption = "Billing &Schedule"
        ButtonTool77.SharedProps.Caption = "Billing &Review"
        ButtonTool78.SharedProps.Caption = "&Manual Invoice"
        ButtonTool79.SharedProps.Caption = "&Invoice Review"
        ButtonTool80.SharedProps.Caption = "S&tatements"
        ButtonTool81.SharedProps.Caption = "&Payments"
        ButtonTool82.SharedProps.Caption = "R&etainer History"
        ButtonTool83.SharedProps.Caption = "Process &Credit Card..."
        ButtonTool84.SharedProps.Caption = "&Download Credit Card Payments"
        ButtonTool85.SharedProps.Caption = "Billing &Navigator"
        ButtonTool441.SharedProps.Caption = "Credit Mem&o"
        ButtonTool86.InstanceProps.IsFirstInGroup = True
        ButtonTool87.InstanceProps.IsFirstInGroup = True
        ButtonTool88.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.SharedProps.Caption = "&Billing"
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingSchedule"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingReview"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingManInv"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingInvoiceReview"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBillingStatements"), ButtonTool86, New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreditMemo"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRetainerH"), ButtonTool87, New Infragistics.Win.UltraWinToolbars.ButtonTool("kDownloadCCPayments"), ButtonTool88})
        ButtonTool89.SharedProps.Caption = "&Standard Reports"
        ButtonTool90.SharedProps.Caption = "&Report Manager"
        ButtonTool91.SharedProps.Caption = "&Design Reports"
        ButtonTool92.SharedProps.Caption = "&Custom Report List"
        PopupMenuTool11.SharedProps.Caption = "&Memorized Reports"
        ButtonTool93.SharedProps.Caption = "Activity Codes Master File"
        ButtonTool94.SharedProps.Caption = "Activity summary"
        ButtonTool95.SharedProps.Caption = "Project Time Records(by emp-activity)"
        ButtonTool96.SharedProps.Caption = "Activity  by Project"
        ButtonTool97.SharedProps.Caption = "Expense Codes"
        ButtonTool98.SharedProps.Caption = "Expense summary"
        ButtonTool99.SharedProps.Caption = "Activity Code Groups"
        PopupMenuTool12.SharedProps.Caption = "&Activity/Expense"
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivityCode"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivitySummary"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivity2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuActivity3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExpenseCodes"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExpenseSummary"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company5")})
        ButtonTool100.SharedProps.Caption = "Aging Report"
        ButtonTool101.SharedProps.Caption = "Aging Report(Summary)(dd)"
        ButtonTool102.SharedProps.Caption = "Aging With Overpayments"
        ButtonTool103.SharedProps.Caption = "Aging With Client Address"
        ButtonTool104.SharedProps.Caption = "Aging Report(As_of)"
        ButtonTool105.SharedProps.Caption = "Aging Summary with Credits"
        PopupMenuTool13.SharedProps.Caption = "A&ging"
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingReport"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingSummary"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingOverPayments"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingClientAddress"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingAsOf"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAgingSummaryCredits")})
        ButtonTool106.SharedProps.Caption = "WIP+AR detail"
        ButtonTool107.SharedProps.Caption = "WIP+AR summary"
        ButtonTool108.SharedProps.Caption = "A-Hours B-Hours Comparison"
        ButtonTool109.SharedProps.Caption = "A-Hours B-Hours Comparison by Project"
        ButtonTool110.SharedProps.Caption = "Bill By Activity"
        ButtonTool111.SharedProps.Caption = "Cost Analysis (Monthly)"
        ButtonTool112.SharedProps.Caption = "Cost Analysis (Quarterly)"
        ButtonTool113.SharedProps.Caption = "Cost Analysis (Yearly)"
        ButtonTool114.SharedProps.Caption = "Cost Analysis (Monthly)(Summarized)"
        ButtonTool115.SharedProps.Caption = "Cost Analysis (Quarterly)(Summarized)"
        ButtonTool116.SharedProps.Caption = "Cost Analysis (Yearly)(Summarized)"
        ButtonTool117.SharedProps.Caption = "Staff Billing Performance Report"
        ButtonTool118.SharedProps.Caption = "Cash Receipts YTD Comparison"
        ButtonTool119.SharedProps.Caption = "GrossMargin"
        PopupMenuTool14.SharedProps.Caption = "A&nalysis"
        PopupMenuTool14.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuWipAr"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuWipArSummary"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis1"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis4"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis5"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis6"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis7"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis8"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis9"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis10"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis11"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnalysis12")})
        ButtonTool120.SharedProps.Caption = "Client Payment Details"
        ButtonTool121.SharedProps.Caption = "Vendor Bill Status(Detail)"
        ButtonTool122.SharedProps.Caption = "Vendor Bill Status(Summary)"
        ButtonTool123.SharedProps.Caption = "Open Purchase Orders"
        ButtonTool124.SharedProps.Caption = "Invoice Register(with cost)"
        ButtonTool125.SharedProps.Caption = "Billing Schedule"
        ButtonTool126.SharedProps.Caption = "Project Manager Billing Analysis"
        ButtonTool127.SharedProps.Caption = "Employee Default Bill Rate"
        ButtonTool128.SharedProps.Caption = "WriteUp-WriteDown"
        ButtonTool129.SharedProps.Caption = "invoice register"
        ButtonTool130.SharedProps.Caption = "Project Time && Expense"
        ButtonTool131.SharedProps.Caption = "Project Time && Expense (with memo)"
        ButtonTool132.SharedProps.Caption = "Work In Progress(dd)"
        ButtonTool133.SharedProps.Caption = "Work In Progress(detail)"
        ButtonTool134.SharedProps.Caption = "WriteUpWriteDown (by project)"
        ButtonTool135.SharedProps.Caption = "WriteUpWriteDown (by project)(Summary)"
        ButtonTool136.SharedProps.Caption = "WriteUpWriteDown (by employee)(Detail)"
        ButtonTool137.SharedProps.Caption = "WriteUpWriteDown (by employee)(Summary)"
        ButtonTool138.SharedProps.Caption = "Statement(by client)"
        ButtonTool139.SharedProps.Caption = "Statement(by project)"
        ButtonTool140.SharedProps.Caption = "Tax Registry"
        ButtonTool141.SharedProps.Caption = "Percentage Billed"
        ButtonTool142.SharedProps.Caption = "Project time && expense with memo(Posted)"
        ButtonTool143.SharedProps.Caption = "Billing Analysis for Phased Projects"
        ButtonTool144.SharedProps.Caption = "Billing Statement for Phased Project"
        PopupMenuTool15.SharedProps.Caption = "&Billing"
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuClientPaymentDetails"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuVBStatus"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuVBStatusSummary"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpenPO"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuInvoiceRegisterCost"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBS"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling1"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling4"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling5"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling6"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling7"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBilling8"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdPrjDetails"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdPrjSummary"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdEmpDetails"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuwuwdEmpSummary"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBSClient"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBSProject"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuTR"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPB"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnubilling17"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnubilling18"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnubilling19")})
        ButtonTool145.SharedProps.Caption = "Client List"
        ButtonTool146.SharedProps.Caption = "Client List(detail)"
        ButtonTool147.SharedProps.Caption = "Expenses By Client(Summary)"
        ButtonTool148.SharedProps.Caption = "Expenses By Item"
        ButtonTool149.SharedProps.Caption = "Invoice Register by Client"
        ButtonTool150.SharedProps.Caption = "Monthly Billing Summary"
        ButtonTool151.SharedProps.Caption = "Project Time && Expense (By Client)"
        ButtonTool152.SharedProps.Caption = "Retainer_History"
        ButtonTool153.SharedProps.Caption = "Time && Expense Summarized By Client(dd)"
        ButtonTool154.SharedProps.Caption = "Work in Progress(Detail) By Client"
        ButtonTool155.SharedProps.Caption = "Client Transaction Details"
        ButtonTool156.SharedProps.Caption = "Client Payments"
        ButtonTool157.SharedProps.Caption = "Work In Hand By Client(dd)"
        ButtonTool158.SharedProps.Caption = "Cash Receipt Journal by Client"
        ButtonTool159.SharedProps.Caption = "Billing Analysis by Client"
        ButtonTool160.SharedProps.Caption = "ClientBilledPaidOwed"
        PopupMenuTool16.SharedProps.Caption = "Client"
        PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuClient1"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuClient2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient4"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient5"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient6"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient7"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient8"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient9"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient10"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient11"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient12"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient13"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient14"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient15"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuclient16")})
        ButtonTool161.SharedProps.Caption = "Profit && Loss"
        ButtonTool162.SharedProps.Caption = "Chart of Accounts"
        ButtonTool163.SharedProps.Caption = "Fee Schedule List"
        ButtonTool164.SharedProps.Caption = "Expense Fee Schedule List"
        ButtonTool165.SharedProps.Caption = "Graph-Employee Billable Time"
        ButtonTool166.SharedProps.Caption = "Graph-Employee Non-Billable Time"
        ButtonTool167.SharedProps.Caption = "Staff Performance Report(dd)"
        ButtonTool168.SharedProps.Caption = "Payroll by Department"
        ButtonTool169.SharedProps.Caption = "Work In Hand(dd)"
        ButtonTool170.SharedProps.Caption = "Staff Performance (by Project)"
        ButtonTool171.SharedProps.Caption = "Payroll by Department (Summary)"
        ButtonTool172.SharedProps.Caption = "First Notice Letter"
        ButtonTool173.SharedProps.Caption = "Retainer status by client"
        PopupMenuTool17.SharedProps.Caption = "Company"
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProfitandLoss"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCoA"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company1"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company4"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company6"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company7"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company8"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company9"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company10"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company11"), New Infragistics.Win.UltraWinToolbars.ButtonTool("company12")})
        ButtonTool174.SharedProps.Caption = "Employee Time Card Summary"
        ButtonTool175.SharedProps.Caption = "Employee Time Card Summary(weekly)"
        ButtonTool176.SharedProps.Caption = "Employee Time Card Summary(bi-weekly)"
        ButtonTool177.SharedProps.Caption = "Employee Time Card Summary(monthly)"
        ButtonTool178.SharedProps.Caption = "Employee Time Card(bi-weekly)(compact)"
        ButtonTool179.SharedProps.Caption = "Employee Time Card(bi-weekly)"
        ButtonTool180.SharedProps.Caption = "Expenses By Item"
        ButtonTool181.SharedProps.Caption = "A-Hours B-Hours Comparison"
        ButtonTool182.SharedProps.Caption = "Time Verification(with memo)"
        ButtonTool183.SharedProps.Caption = "Employee Vac Sick Holiday Hours"
        ButtonTool184.SharedProps.Caption = "Employee Vac Sick Holiday(comparison)"
        ButtonTool185.SharedProps.Caption = "Emp Weekly Time by Department"
        ButtonTool186.SharedProps.Caption = "Employee Master File(detail)"
        ButtonTool187.SharedProps.Caption = "Employee Comp Time"
        ButtonTool188.SharedProps.Caption = "Employee Time and Expense"
        ButtonTool189.SharedProps.Caption = "Expenses By Item (by Employee)"
        ButtonTool190.SharedProps.Caption = "Work in hand by Project Manager"
        PopupMenuTool18.SharedProps.Caption = "Employee"
        PopupMenuTool18.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee1"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee4"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee5"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee6"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee7"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee8"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee9"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee10"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee11"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee12"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmployee13"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuEmpComTime"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuemployee14"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuemployee15"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuemployee16")})
        ButtonTool191.SharedProps.Caption = "cash receipt journal"
        ButtonTool192.SharedProps.Caption = "Cash Receipt Journal by Client"
        PopupMenuTool19.SharedProps.Caption = "&Payment"
        PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPayments1"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPayments2")})
        ButtonTool193.SharedProps.Caption = "Budget Comparison (By Phase)"
        ButtonTool194.SharedProps.Caption = "Billing Schedule"
        ButtonTool195.SharedProps.Caption = "budget_comparison"
        ButtonTool196.SharedProps.Caption = "Overbudget Projects"
        ButtonTool197.SharedProps.Caption = "Budget Details"
        ButtonTool198.SharedProps.Caption = "Project Management(active)"
        ButtonTool199.SharedProps.Caption = "Project List"
        ButtonTool200.SharedProps.Caption = "Project Master File(detail)"
        ButtonTool201.SharedProps.Caption = "Project Time Records(by emp-activity)"
        ButtonTool202.SharedProps.Caption = "Project Time && Expense"
        ButtonTool203.SharedProps.Caption = "Project Time Records"
        ButtonTool204.SharedProps.Caption = "Project Expense"
        ButtonTool205.SharedProps.Caption = "Account Transaction (by Project)"
        ButtonTool206.SharedProps.Caption = "Project Control Hours Comparison"
        ButtonTool207.SharedProps.Caption = "Budget Comparison Summary"
        ButtonTool208.SharedProps.Caption = "Project Account Details"
        ButtonTool209.SharedProps.Caption = "Project Time && Expense (with memo)"
        ButtonTool210.SharedProps.Caption = "Project Due Date"
        ButtonTool211.SharedProps.Caption = "Project Time Records by Activity Code"
        ButtonTool212.SharedProps.Caption = "Time && Expense Summarized By Project(dd)"
        ButtonTool213.SharedProps.Caption = "Project Profitability(Summary)"
        PopupMenuTool20.SharedProps.Caption = "Project"
        PopupMenuTool20.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBudgetforPhased"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject1"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject2"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject3"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject4"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject5"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject6"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject7"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject8"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject9"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject10"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject11"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject12"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject13"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject14"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject15"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProject16"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject17"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject18"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject19"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuproject20")})
        PopupMenuTool21.InstanceProps.IsFirstInGroup = True
        PopupMenuTool22.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.SharedProps.Caption = "&Reports"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReportsStandard"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMoreReports"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReportsDesign"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kReportList"), PopupMenuTool21, PopupMenuTool22, New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAging"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnalysis"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuBillings"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuClient"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuCompany"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuEmployee"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuPayment"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuProject")})
        ButtonTool214.SharedProps.Caption = "&Preferences"
        ButtonTool215.SharedProps.Caption = "&System Settings"
        ButtonTool216.SharedProps.Caption = "&Custom Labels"
        ButtonTool217.SharedProps.Caption = "Employee Control"
        ButtonTool218.SharedProps.Caption = "C&urrency Manager"
        ButtonTool219.SharedProps.Caption = "&AutoComplete Lists"
        ButtonTool220.InstanceProps.IsFirstInGroup = True
        PopupMenuTool23.SharedProps.Caption = "&Settings"
        PopupMenuTool23.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsPreferences"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsSystem"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCustomLabel"), ButtonTool220, New Infragistics.Win.UltraWinToolbars.ButtonTool("kCurrencyMultiplier"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kAutoComplete")})
        ButtonTool221.SharedProps.Caption = "&Quick Update"
        ButtonTool222.SharedProps.Caption = "&Import/Export"
        ButtonTool223.SharedProps.Caption = "Import Activity Codes"
        ButtonTool224.SharedProps.Caption = "&Backup Data File"
        ButtonTool225.SharedProps.Caption = "&Restore Data File"
        ButtonTool226.SharedProps.Caption = "&Archive/Restore"
        ButtonTool227.SharedProps.Caption = "Change Employee ID"
        ButtonTool228.SharedProps.Caption = "Change Vendor ID"
        ButtonTool229.SharedProps.Caption = "Change Client ID"
        ButtonTool230.SharedProps.Caption = "Change Project ID"
        ButtonTool231.SharedProps.Caption = "Change Activity ID"
        ButtonTool232.SharedProps.Caption = "Change Expense ID"
        ButtonTool233.SharedProps.Caption = "Change Service Fee Schedule ID"
        ButtonTool234.SharedProps.Caption = "Change Expense Fee Schedule ID"
        ButtonTool235.SharedProps.Caption = "Change Budget ID"
        ButtonTool236.SharedProps.Caption = "Change Estimate ID"
        PopupMenuTool25.SharedProps.Caption = "&Change IDs"
        PopupMenuTool25.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeEmployeeID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeVendorID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeClientID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeProjectID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeActivityID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeExpenseID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeSFSID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeEFSID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeBudgetID"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuChangeEstimateID")})
        ButtonTool237.SharedProps.Caption = "Repair && Compact Data File"
        ButtonTool238.SharedProps.Caption = "Repair Other Tables"
        ButtonTool239.SharedProps.Caption = "Repair Time Entries"
        ButtonTool240.SharedProps.Caption = "Repair Expense Entries"
        ButtonTool241.SharedProps.Caption = "Recalculate Accounts"
        PopupMenuTool26.SharedProps.Caption = "Re&pair"
        PopupMenuTool26.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsRepair"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsRepairOtherTables"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsTime"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSettingsUtilsExpense"), New Infragistics.Win.UltraWinToolbars.ButtonTool("munUtilsRecalcAccount")})
        ButtonTool242.SharedProps.Caption = "Close &Global Connection"
        StateButtonTool1.SharedProps.Caption = "Custom &Labels Off"
        ButtonTool243.InstanceProps.IsFirstInGroup = True
        PopupMenuTool27.InstanceProps.IsFirstInGroup = True
        ButtonTool244.InstanceProps.IsFirstInGroup = True
        PopupMenuTool24.SharedProps.Caption = "&Utilities"
        PopupMenuTool24.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQuickUpdate"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuImportExport"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuImportAC"), ButtonTool243, New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFileRestore"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuArchive"), PopupMenuTool27, New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuRepairDB"), ButtonTool244, New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuCustomLabelsOff", "")})
        ButtonTool245.SharedProps.Caption = "&Sync Settings..."
        StateButtonTool2.SharedProps.Caption = "Real-Tim&e Sync With QuickBooks"
        StateButtonTool3.SharedProps.Caption = "Single-User &Mode"
        StateButtonTool4.SharedProps.Caption = "&Delete Records in QuickBooks"
        ButtonTool246.SharedProps.Caption = "QuickBooks &Wizard..."
        ButtonTool247.SharedProps.Caption = "QuickBooks &Link..."
        ButtonTool248.SharedProps.Caption = "Employee"
        ButtonTool249.SharedProps.Caption = "Vendors"
        ButtonTool250.SharedProps.Caption = "Client"
        ButtonTool251.SharedProps.Caption = "Project"
        ButtonTool252.SharedProps.Caption = "Accounts"
        ButtonTool253.SharedProps.Caption = "Activity"
        ButtonTool254.SharedProps.Caption = "Expense"
        ButtonTool255.SharedProps.Caption = "Expense Log"
        ButtonTool256.SharedProps.Caption = "Time Entries"
        ButtonTool257.SharedProps.Caption = "Invoices"
        ButtonTool258.SharedProps.Caption = "Payments"
        ButtonTool259.SharedProps.Caption = "Vendor Bills"
        ButtonTool260.SharedProps.Caption = "All"
        ButtonTool261.InstanceProps.IsFirstInGroup = True
        PopupMenuTool30.SharedProps.Caption = "Send &To QuickBooks"
        PopupMenuTool30.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendEmployee"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQBSendVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendClients"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendProjects"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendAccounts"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendActivity"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendExpense"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendPrjExpense"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendTimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendInvoice"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendPayment"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSendVendorBills"), ButtonTool261})
        ButtonTool262.SharedProps.Caption = "Employee"
        ButtonTool263.SharedProps.Caption = "Vendors"
        ButtonTool264.SharedProps.Caption = "Client"
        ButtonTool265.SharedProps.Caption = "Project"
        ButtonTool266.SharedProps.Caption = "Accounts"
        ButtonTool267.SharedProps.Caption = "Activity"
        ButtonTool268.SharedProps.Caption = "Expense"
        ButtonTool269.SharedProps.Caption = "Expense Log"
        ButtonTool270.SharedProps.Caption = "Time Entries"
        ButtonTool271.SharedProps.Caption = "Invoices"
        ButtonTool272.SharedProps.Caption = "Payments"
        ButtonTool273.SharedProps.Caption = "Vendor Bills"
        ButtonTool274.SharedProps.Caption = "Estimates"
        ButtonTool275.SharedProps.Caption = "All"
        ButtonTool276.InstanceProps.IsFirstInGroup = True
        PopupMenuTool31.SharedProps.Caption = "&Get From QuickBooks"
        PopupMenuTool31.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFEmployee"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFCustomers"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFJobs"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFAccounts"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFActivity"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFExpCodes"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFJobExp"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFTimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFInvoice"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFPayments"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFVendorBills"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBGetFEstimates"), ButtonTool276})
        ButtonTool277.SharedProps.Caption = "Clients Synced with QuickBooks"
        ButtonTool278.SharedProps.Caption = "Employees Synced with QuickBooks"
        ButtonTool279.SharedProps.Caption = "Vendors Synced with QuickBooks"
        ButtonTool280.SharedProps.Caption = "Projects Synced with QuickBooks"
        ButtonTool281.SharedProps.Caption = "Service Items Synced with QuickBooks"
        ButtonTool282.SharedProps.Caption = "Expense Items Synced with QuickBooks"
        ButtonTool283.SharedProps.Caption = "Expenses Synced with QuickBooks"
        ButtonTool284.SharedProps.Caption = "Time Entries Synced with QuickBooks"
        ButtonTool285.SharedProps.Caption = "Invoices Synced with QuickBooks"
        ButtonTool286.SharedProps.Caption = "Payments Synced with QuickBooks"
        PopupMenuTool32.SharedProps.Caption = "QuickBooks &Reports"
        PopupMenuTool32.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbClient"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbEmployee"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbVendor"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbProject"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbService"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbExpense"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbExpenses"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbTE"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbInvoice"), New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuQbPayment")})
        ButtonTool287.SharedProps.Caption = "&About QuickBooks Integration"
        ButtonTool288.InstanceProps.IsFirstInGroup = True
        PopupMenuTool33.InstanceProps.IsFirstInGroup = True
        ButtonTool289.InstanceProps.IsFirstInGroup = True
        PopupMenuTool29.SharedProps.Caption = "&QuickBooks"
        PopupMenuTool29.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuQBSettings"), New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuSubscribe", ""), New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuSingleMode", ""), New Infragistics.Win.UltraWinToolbars.StateButtonTool("MnuQbDelete", ""), ButtonTool288, New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuBQQBSM"), PopupMenuTool33, New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuQBGet"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuQBRpt"), ButtonTool289})
        ButtonTool290.SharedProps.Caption = "&Sync Settings..."
        ButtonTool291.SharedProps.Caption = "Activity"
        ButtonTool292.SharedProps.Caption = "Expense Items"
        ButtonTool293.SharedProps.Caption = "Employee"
        ButtonTool294.SharedProps.Caption = "Vendors"
        ButtonTool295.SharedProps.Caption = "Clients"
        ButtonTool296.SharedProps.Caption = "Project"
        ButtonTool297.SharedProps.Caption = "Time Entries"
        ButtonTool298.SharedProps.Caption = "Invoices"
        ButtonTool299.SharedProps.Caption = "Payments"
        ButtonTool300.SharedProps.Caption = "All"
        ButtonTool301.InstanceProps.IsFirstInGroup = True
        PopupMenuTool35.SharedProps.Caption = "Send &To Office Accounting"
        PopupMenuTool35.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAActivities"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAExpenseItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAEmployees"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAClients"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAProjects"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBATimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAInvoices"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToSBAPayments"), ButtonTool301})
        ButtonTool302.SharedProps.Caption = "Service Items"
        ButtonTool303.SharedProps.Caption = "Charge Items"
        ButtonTool304.SharedProps.Caption = "Employee"
        ButtonTool305.SharedProps.Caption = "Vendors"
        ButtonTool306.SharedProps.Caption = "Clients"
        ButtonTool307.SharedProps.Caption = "Jobs"
        ButtonTool308.SharedProps.Caption = "Expenses"
        ButtonTool309.SharedProps.Caption = "Time Entries"
        ButtonTool310.SharedProps.Caption = "Invoices"
        ButtonTool311.SharedProps.Caption = "Payments"
        ButtonTool312.SharedProps.Caption = "All"
        ButtonTool313.InstanceProps.IsFirstInGroup = True
        PopupMenuTool36.SharedProps.Caption = "&Get From Office Accounting"
        PopupMenuTool36.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAServiceItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAChargeItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAEmployees"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAClients"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAJobs"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAExpenses"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBATimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAInvoices"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromSBAPayments"), ButtonTool313})
        StateButtonTool5.SharedProps.Caption = "Real-Time Sync With Office Accounting"
        ButtonTool314.SharedProps.Caption = "Office Accounting &Wizard..."
        ButtonTool315.SharedProps.Caption = "&About Office Accounting Integration"
        PopupMenuTool37.InstanceProps.IsFirstInGroup = True
        StateButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool316.InstanceProps.IsFirstInGroup = True
        PopupMenuTool34.SharedProps.Caption = "Microsoft &Office Accounting"
        PopupMenuTool34.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSBASyncSettings"), PopupMenuTool37, New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuGetFromSBA"), StateButtonTool6, New Infragistics.Win.UltraWinToolbars.ButtonTool("MnuBQSBAWiz"), ButtonTool316})
        ButtonTool317.SharedProps.Caption = "&Sync Settings..."
        ButtonTool318.SharedProps.Caption = "Activity"
        ButtonTool319.SharedProps.Caption = "Expense Items"
        ButtonTool320.SharedProps.Caption = "Employee"
        ButtonTool321.SharedProps.Caption = "Vendors"
        ButtonTool322.SharedProps.Caption = "Clients"
        ButtonTool323.SharedProps.Caption = "Project"
        ButtonTool324.SharedProps.Caption = "Time Entries"
        ButtonTool325.SharedProps.Caption = "Invoices"
        ButtonTool326.SharedProps.Caption = "Payments"
        ButtonTool327.SharedProps.Caption = "All"
        ButtonTool328.InstanceProps.IsFirstInGroup = True
        PopupMenuTool39.SharedProps.Caption = "Send &To Peachtree"
        PopupMenuTool39.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTActivities"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTExpenseItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTEmployees"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTClients"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTProjects"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTTimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTInvoices"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToPTPayments"), ButtonTool328})
        ButtonTool329.SharedProps.Caption = "Service Items"
        ButtonTool330.SharedProps.Caption = "Charge Items"
        ButtonTool331.SharedProps.Caption = "Employee"
        ButtonTool332.SharedProps.Caption = "Vendors"
        ButtonTool333.SharedProps.Caption = "Clients"
        ButtonTool334.SharedProps.Caption = "Jobs"
        ButtonTool335.SharedProps.Caption = "Expenses"
        ButtonTool336.SharedProps.Caption = "Time Entries"
        ButtonTool337.SharedProps.Caption = "Invoices"
        ButtonTool338.SharedProps.Caption = "Payments"
        ButtonTool339.SharedProps.Caption = "All"
        ButtonTool340.InstanceProps.IsFirstInGroup = True
        PopupMenuTool40.SharedProps.Caption = "&Get From Peachtree"
        PopupMenuTool40.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTServiceItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTChargeItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTEmployees"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTClients"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTJobs"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTExpenses"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTTimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTInvoices"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromPTPayments"), ButtonTool340})
        ButtonTool341.SharedProps.Caption = "&About Peachtree Integration"
        PopupMenuTool41.InstanceProps.IsFirstInGroup = True
        ButtonTool342.InstanceProps.IsFirstInGroup = True
        PopupMenuTool38.SharedProps.Caption = "&Peachtree"
        PopupMenuTool38.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPTSyncSettings"), PopupMenuTool41, New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuGetFromPT"), ButtonTool342})
        ButtonTool343.SharedProps.Caption = "&Sync Settings..."
        ButtonTool344.SharedProps.Caption = "Activity"
        ButtonTool345.SharedProps.Caption = "Expense Items"
        ButtonTool346.SharedProps.Caption = "Employee"
        ButtonTool347.SharedProps.Caption = "Vendors"
        ButtonTool348.SharedProps.Caption = "Clients"
        ButtonTool349.SharedProps.Caption = "Project"
        ButtonTool350.SharedProps.Caption = "Time Entries"
        ButtonTool351.SharedProps.Caption = "Invoices"
        ButtonTool352.SharedProps.Caption = "Payments"
        ButtonTool353.SharedProps.Caption = "All"
        ButtonTool354.InstanceProps.IsFirstInGroup = True
        PopupMenuTool43.SharedProps.Caption = "Send &To MYOB"
        PopupMenuTool43.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBActivities"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBExpenseItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBEmployees"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBClients"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBProjects"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBTimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBInvoices"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendToMYOBPayments"), ButtonTool354})
        ButtonTool355.SharedProps.Caption = "Activity"
        ButtonTool356.SharedProps.Caption = "Expense"
        ButtonTool357.SharedProps.Caption = "Employee"
        ButtonTool358.SharedProps.Caption = "Suppliers as Vendor"
        ButtonTool359.SharedProps.Caption = "Clients"
        ButtonTool360.SharedProps.Caption = "Jobs as Project"
        ButtonTool361.SharedProps.Caption = "Activity Slips as Time Entries"
        ButtonTool362.SharedProps.Caption = "Invoices"
        ButtonTool363.SharedProps.Caption = "Payments"
        ButtonTool364.SharedProps.Caption = "All"
        ButtonTool365.InstanceProps.IsFirstInGroup = True
        PopupMenuTool44.SharedProps.Caption = "&Get From MYOB"
        PopupMenuTool44.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBActivities"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBExpenses"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBEmployees"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBVendors"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBClients"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBJobs"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBTimeEntries"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBInvoices"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuGetFromMYOBPayments"), ButtonTool365})
        ButtonTool366.SharedProps.Caption = "&About MYOB Integration"
        PopupMenuTool45.InstanceProps.IsFirstInGroup = True
        ButtonTool367.InstanceProps.IsFirstInGroup = True
        PopupMenuTool42.SharedProps.Caption = "&MYOB"
        PopupMenuTool42.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMYOBSyncSettings"), PopupMenuTool45, New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuGetFromMYOB"), ButtonTool367})
        ButtonTool368.SharedProps.Caption = "LEDES &1998B Format..."
        ButtonTool369.SharedProps.Caption = "LEDES &2000 XML Format..."
        ButtonTool370.SharedProps.Caption = "&About LEDES"
        ButtonTool371.InstanceProps.IsFirstInGroup = True
        PopupMenuTool46.SharedProps.Caption = "Export Invoices to &LEDES"
        PopupMenuTool46.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLedes1998Format"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLedes2KXML"), ButtonTool371})
        PopupMenuTool47.InstanceProps.IsFirstInGroup = True
        PopupMenuTool28.SharedProps.Caption = "&Integration"
        PopupMenuTool28.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuQB"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSBA"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuPT"), New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuMYOB"), PopupMenuTool47})
        ButtonTool372.SharedProps.Caption = "BillQuick &Interview"
        ButtonTool373.SharedProps.Caption = "Project"
        ButtonTool374.SharedProps.Caption = "Client"
        ButtonTool375.SharedProps.Caption = "Employee"
        ButtonTool376.SharedProps.Caption = "Activity"
        ButtonTool377.SharedProps.Caption = "Expense"
        ButtonTool378.SharedProps.Caption = "Service Fee Schedule"
        ButtonTool379.SharedProps.Caption = "Expense Fee Schedule"
        ButtonTool380.SharedProps.Caption = "Phased Invoice"
        ButtonTool381.SharedProps.Caption = "Invoice Wizard"
        ButtonTool382.InstanceProps.IsFirstInGroup = True
        ButtonTool383.InstanceProps.IsFirstInGroup = True
        PopupMenuTool48.SharedProps.Caption = "&Wizards"
        PopupMenuTool48.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuInterview"), ButtonTool382, New Infragistics.Win.UltraWinToolbars.ButtonTool("menuClient"), New Infragistics.Win.UltraWinToolbars.ButtonTool("menuEmployee"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuACWizard"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExpWizard"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSFSWiz"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEFSWiz"), ButtonTool383, New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBAWWiz")})
        ButtonTool384.SharedProps.Caption = "Purchase Order"
        ButtonTool385.SharedProps.Caption = "View Existing Purchase Order"
        ButtonTool386.SharedProps.Caption = "Receive Items"
        ButtonTool387.SharedProps.Caption = "Receive Bills"
        ButtonTool388.SharedProps.Caption = "Vendor Bills"
        ButtonTool389.SharedProps.Caption = "Chart of Accounts"
        ButtonTool390.InstanceProps.IsFirstInGroup = True
        PopupMenuTool49.SharedProps.Caption = "&Accounts"
        PopupMenuTool49.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("kPurchaseOrder"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewExistingPO"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kReceiveItems"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kReceiveBill"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kVendorBills"), ButtonTool390})
        ButtonTool391.SharedProps.Caption = "BillQuick &eTools"
        ButtonTool392.SharedProps.Caption = "BillQuick &Agent"
        ButtonTool393.SharedProps.Caption = "BillQuick A&ssistant"
        PopupMenuTool50.SharedProps.Caption = "Add-O&ns"
        PopupMenuTool50.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("keTools"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kAgent"), New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssistant")})
        ButtonTool394.SharedProps.Caption = "&Contents"
        ButtonTool394.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool395.SharedProps.Caption = "&Search"
        ButtonTool395.SharedProps.Visible = False
        ButtonTool396.SharedProps.Caption = "&FAQ"
        ButtonTool397.SharedProps.Caption = "&About BillQuick"
        ButtonTool398.InstanceProps.IsFirstInGroup = True
        PopupMenuTool51.SharedProps.Caption = "&Help"
        PopupMenuTool51.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpContents"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpSearch"), New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpFAQ"), ButtonTool398})
        ButtonTool399.SharedProps.Caption = "Find"
        ButtonTool399.SharedProps.ToolTipText = "Find"
        ButtonTool400.SharedProps.Caption = "Company"
        ButtonTool400.SharedProps.ToolTipText = "Company"
        ButtonTool401.SharedProps.Caption = "Employee"
        ButtonTool401.SharedProps.ToolTipText = "Employee"
        ButtonTool402.SharedProps.Caption = "Client"
        ButtonTool402.SharedProps.ToolTipText = "Client"
        ButtonTool403.SharedProps.Caption = "Project"
        ButtonTool403.SharedProps.ToolTipText = "Project"
        ButtonTool404.SharedProps.Caption = "Project Control"
        ButtonTool404.SharedProps.ToolTipText = "Project Control"
        ButtonTool405.SharedProps.Caption = "Document Management"
        ButtonTool405.SharedProps.ToolTipText = "Document Management"
        ButtonTool406.SharedProps.Caption = "Activity"
        ButtonTool406.SharedProps.ToolTipText = "Activity"
        ButtonTool407.SharedProps.Caption = "Expense"
        ButtonTool407.SharedProps.ToolTipText = "Expense"
        ButtonTool408.SharedProps.Caption = "Vendor"
        ButtonTool408.SharedProps.ToolTipText = "Vendor"
        ButtonTool409.SharedProps.Caption = "Service Fee Schedule"
        ButtonTool409.SharedProps.ToolTipText = "Service Fee Schedule"
        ButtonTool410.SharedProps.Caption = "Expense Fee Schedule"
        ButtonTool410.SharedProps.ToolTipText = "Expense Fee Schedule"
        ButtonTool411.SharedProps.Caption = "Budget"
        ButtonTool411.SharedProps.ToolTipText = "Budget"
        ButtonTool412.SharedProps.Caption = "Estimate"
        ButtonTool412.SharedProps.ToolTipText = "Estimate"
        ButtonTool413.SharedProps.Caption = "Time Entry"
        ButtonTool413.SharedProps.ToolTipText = "Time Entry"
        ButtonTool414.SharedProps.Caption = "Expense Log"
        ButtonTool414.SharedProps.ToolTipText = "Expense Log"
        ButtonTool415.SharedProps.Caption = "Timer"
        ButtonTool415.SharedProps.ToolTipText = "Timer"
        ButtonTool416.SharedProps.Caption = "Calendar View"
        ButtonTool416.SharedProps.ToolTipText = "Calendar View"
        ButtonTool417.SharedProps.Caption = "Billing Schedule"
        ButtonTool417.SharedProps.ToolTipText = "Billing Schedule"
        ButtonTool418.SharedProps.Caption = "Billing Review"
        ButtonTool418.SharedProps.ToolTipText = "Billing Review"
        ButtonTool419.SharedProps.Caption = "Manual Invoice"
        ButtonTool419.SharedProps.ToolTipText = "Manual Invoice"
        ButtonTool420.SharedProps.Caption = "Invoice Review"
        ButtonTool420.SharedProps.ToolTipText = "Invoice Review"
        ButtonTool421.SharedProps.Caption = "Payments"
        ButtonTool421.SharedProps.ToolTipText = "Payments"
        ButtonTool422.SharedProps.Caption = "Retainer History"
        ButtonTool422.SharedProps.ToolTipText = "Retainer History"
        ButtonTool423.SharedProps.Caption = "Reports"
        ButtonTool423.SharedProps.ToolTipText = "Reports"
        ButtonTool424.SharedProps.Caption = "Security"
        ButtonTool424.SharedProps.ToolTipText = "Security"
        ButtonTool425.SharedProps.Caption = "Preferences"
        ButtonTool425.SharedProps.ToolTipText = "Preferences"
        ButtonTool426.SharedProps.Caption = "System Settings"
        ButtonTool426.SharedProps.ToolTipText = "System Settings"
        ButtonTool427.SharedProps.Caption = "Custom Labels"
        ButtonTool427.SharedProps.ToolTipText = "Custom Labels"
        ButtonTool428.SharedProps.Caption = "Reminders"
        ButtonTool428.SharedProps.ToolTipText = "Reminders"
        ButtonTool429.SharedProps.Caption = "Change IDs"
        ButtonTool429.SharedProps.ToolTipText = "Change IDs"
        ButtonTool430.SharedProps.Caption = "Navigator"
        ButtonTool430.SharedProps.ToolTipText = "Navigator"
        ButtonTool431.SharedProps.Caption = "BillQuick Online"
        ButtonTool431.SharedProps.ToolTipText = "BillQuick Online"
        ButtonTool432.SharedProps.Caption = "Help"
        ButtonTool432.SharedProps.ToolTipText = "Help"
        ButtonTool433.InstanceProps.IsFirstInGroup = True
        ButtonTool434.InstanceProps.IsFirstInGroup = True
        ButtonTool435.InstanceProps.IsFirstInGroup = True
        ButtonTool436.InstanceProps.IsFirstInGroup = True
        ButtonTool437.InstanceProps.IsFirstInGroup = True
        ButtonTool438.InstanceProps.IsFirstInGroup = True
        ButtonTool439.InstanceProps.IsFirstInGroup = True
        Me.MainMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, PopupMenuTool2, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, PopupMenuTool3, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, PopupMenuTool4, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, PopupMenuTool1, ButtonTool37, ButtonTool38, ButtonTool39, PopupMenuTool5, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, PopupMenuTool6, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, PopupMenuTool7, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, PopupMenuTool8, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, ButtonTool83, ButtonTool84, ButtonTool85, PopupMenuTool9, ButtonTool89, ButtonTool90, ButtonTool91, ButtonTool92, PopupMenuTool11, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99, PopupMenuTool12, ButtonTool100, ButtonTool101, ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, PopupMenuTool13, ButtonTool106, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool110, ButtonTool111, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, ButtonTool116, ButtonTool117, ButtonTool118, ButtonTool119, PopupMenuTool14, ButtonTool120, ButtonTool121, ButtonTool122, ButtonTool123, ButtonTool124, ButtonTool125, ButtonTool126, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132, ButtonTool133, ButtonTool134, ButtonTool135, ButtonTool136, ButtonTool137, ButtonTool138, ButtonTool139, ButtonTool140, ButtonTool141, ButtonTool142, ButtonTool143, ButtonTool144, PopupMenuTool15, ButtonTool145, ButtonTool146, ButtonTool147, ButtonTool148, ButtonTool149, ButtonTool150, ButtonTool151, ButtonTool152, ButtonTool153, ButtonTool154, ButtonTool155, ButtonTool156, ButtonTool157, ButtonTool158, ButtonTool159, ButtonTool160, PopupMenuTool16, ButtonTool161, ButtonTool162, ButtonTool163, ButtonTool164, ButtonTool165, ButtonTool166, ButtonTool167, ButtonTool168, ButtonTool169, ButtonTool170, ButtonTool171, ButtonTool172, ButtonTool173, PopupMenuTool17, ButtonTool174, ButtonTool175, ButtonTool176, ButtonTool177, ButtonTool178, ButtonTool179, ButtonTool180, ButtonTool181, ButtonTool182, ButtonTool183, ButtonTool184, ButtonTool185, ButtonTool186, ButtonTool187, ButtonTool188, ButtonTool189, ButtonTool190, PopupMenuTool18, ButtonTool191, ButtonTool192, PopupMenuTool19, ButtonTool193, ButtonTool194, ButtonTool195, ButtonTool196, ButtonTool197, ButtonTool198, ButtonTool199, ButtonTool200, ButtonTool201, ButtonTool202, ButtonTool203, ButtonTool204, ButtonTool205, ButtonTool206, ButtonTool207, ButtonTool208, ButtonTool209, ButtonTool210, ButtonTool211, ButtonTool212, ButtonTool213, PopupMenuTool20, PopupMenuTool10, ButtonTool214, ButtonTool215, ButtonTool216, ButtonTool217, ButtonTool218, ButtonTool219, PopupMenuTool23, ButtonTool221, ButtonTool222, ButtonTool223, ButtonTool224, ButtonTool225, ButtonTool226, ButtonTool227, ButtonTool228, ButtonTool229, ButtonTool230, ButtonTool231, ButtonTool232, ButtonTool233, ButtonTool234, ButtonTool235, ButtonTool236, PopupMenuTool25, ButtonTool237, ButtonTool238, ButtonTool239, ButtonTool240, ButtonTool241, PopupMenuTool26, ButtonTool242, StateButtonTool1, PopupMenuTool24, ButtonTool245, StateButtonTool2, StateButtonTool3, StateButtonTool4, ButtonTool246, ButtonTool247, ButtonTool248, ButtonTool249, ButtonTool250, ButtonTool251, ButtonTool252, ButtonTool253, ButtonTool254, ButtonTool255, ButtonTool256, ButtonTool257, ButtonTool258, ButtonTool259, ButtonTool260, PopupMenuTool30, ButtonTool262, ButtonTool263, ButtonTool264, ButtonTool265, ButtonTool266, ButtonTool267, ButtonTool268, ButtonTool269, ButtonTool270, ButtonTool271, ButtonTool272, ButtonTool273, ButtonTool274, ButtonTool275, PopupMenuTool31, ButtonTool277, ButtonTool278, ButtonTool279, ButtonTool280, ButtonTool281, ButtonTool282, ButtonTool283, ButtonTool284, ButtonTool285, ButtonTool286, PopupMenuTool32, ButtonTool287, PopupMenuTool29, ButtonTool290, ButtonTool291, ButtonTool292, ButtonTool293, ButtonTool294, ButtonTool295, ButtonTool296, ButtonTool297, ButtonTool298, ButtonTool299, ButtonTool300, PopupMenuTool35, ButtonTool302, ButtonTool303, ButtonTool304, ButtonTool305, ButtonTool306, ButtonTool307, ButtonTool308, ButtonTool309, ButtonTool310, ButtonTool311, ButtonTool312, PopupMenuTool36, StateButtonTool5, ButtonTool314, ButtonTool315, PopupMenuTool34, ButtonTool317, ButtonTool318, ButtonTool319, ButtonTool320, ButtonTool321, ButtonTool322, ButtonTool323, ButtonTool324, ButtonTool325, ButtonTool326, ButtonTool327, PopupMenuTool39, ButtonTool329, ButtonTool330, ButtonTool331, ButtonTool332, ButtonTool333, ButtonTool334, ButtonTool335, ButtonTool336, ButtonTool337, ButtonTool338, ButtonTool339, PopupMenuTool40, ButtonTool341, PopupMenuTool38, ButtonTool343, ButtonTool344, ButtonTool345, ButtonTool346, ButtonTool347, ButtonTool348, ButtonTool349, ButtonTool350, ButtonTool351, ButtonTool352, ButtonTool353, PopupMenuTool43, ButtonTool355, ButtonTool356, ButtonTool357, ButtonTool358, ButtonTool359, ButtonTool360, ButtonTool361, ButtonTool362, ButtonTool363, ButtonTool364, PopupMenuTool44, ButtonTool366, PopupMenuTool42, ButtonTool368, ButtonTool369, ButtonTool370, PopupMenuTool46, PopupMenuTool28, ButtonTool372, ButtonTool373, ButtonTool374, ButtonTool375, ButtonTool376, ButtonTool377, ButtonTool378, ButtonTool379, ButtonTool380, ButtonTool381, PopupMenuTool48, ButtonTool384, ButtonTool385, ButtonTool386, ButtonTool387, ButtonTool388, ButtonTool389, PopupMenuTool49, ButtonTool391, ButtonTool392, ButtonTool393, PopupMenuTool50, ButtonTool394, ButtonTool395, ButtonTool396, ButtonTool397, PopupMenuTool51, ButtonTool399, ButtonTool400, ButtonTool401, ButtonTool402, ButtonTool403, ButtonTool404, ButtonTool405, ButtonTool406, ButtonTool407, ButtonTool408, ButtonTool409, ButtonTool410, ButtonTool411, ButtonTool412, ButtonTool413, ButtonTool414, ButtonTool415, ButtonTool416, ButtonTool417, ButtonTool418, ButtonTool419, ButtonTool420, ButtonTool421, ButtonTool422, ButtonTool423, ButtonTool424, ButtonTool425, ButtonTool426, ButtonTool427, ButtonTool428, ButtonTool429, ButtonTool430, ButtonTool431, ButtonTool432, ButtonTool440, ButtonTool441})
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1000, 52)
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 604)
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainMenu
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1000, 52)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainMenu
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 656)
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1000, 0)
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainMenu
        '
        'DockfrmMain
        '
        Me.DockfrmMain.HostControl = Me
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.MainExpBar)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 52)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.DockfrmMain
        Me.WindowDockingArea1.Size = New System.Drawing.Size(190, 582)
        Me.WindowDockingArea1.TabIndex = 1
        '
        'MainExpBar
        '
        UltraExplorerBarItem1.Key = "Home"
        UltraExplorerBarItem1.Tag = "Home"
        UltraExplorerBarItem1.Text = "Home"
        UltraExplorerBarItem2.Key = "Management"
        UltraExplorerBarItem2.Tag = "Management"
        UltraExplorerBarItem2.Text = "Business Manager"
        UltraExplorerBarItem3.Key = "HomeTimeExpense"
        UltraExplorerBarItem3.Tag = "HomeTimeExpense"
        UltraExplorerBarItem3.Text = "Time && Expense Navigator"
        UltraExplorerBarItem4.Key = "HomeBilling"
        UltraExplorerBarItem4.Tag = "HomeBilling"
        UltraExplorerBarItem4.Text = "Billing Navigator"
        UltraExplorerBarItem5.Key = "Project"
        UltraExplorerBarItem5.Tag = "Project"
        UltraExplorerBarItem5.Text = "Project"
        UltraExplorerBarItem6.Key = "Client"
        UltraExplorerBarItem6.Tag = "Client"
        UltraExplorerBarItem6.Text = "Client"
        UltraExplorerBarItem7.Key = "Employee"
        UltraExplorerBarItem7.Tag = "Employee"
        UltraExplorerBarItem7.Text = "Employee"
        UltraExplorerBarItem8.Key = "Vendor"
        UltraExplorerBarItem8.Tag = "Vendor"
        UltraExplorerBarItem8.Text = "Vendor"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem3, UltraExplorerBarItem4, UltraExplorerBarItem5, UltraExplorerBarItem6, UltraExplorerBarItem7, UltraExplorerBarItem8})
        UltraExplorerBarGroup1.Key = "Management"
        UltraExplorerBarGroup1.Text = "Business Management"
        UltraExplorerBarItem9.Key = "TimeExpense"
        UltraExplorerBarItem9.Tag = "TimeExpense"
        UltraExplorerBarItem9.Text = "Time && Expense Navigator"
        UltraExplorerBarItem10.Key = "Time Entry"
        UltraExplorerBarItem10.Tag = "Time Entry"
        UltraExplorerBarItem10.Text = "Time Entry"
        UltraExplorerBarItem11.Key = "Expense Log"
        UltraExplorerBarItem11.Tag = "Expense Log"
        UltraExplorerBarItem11.Text = "Expense Log"
        UltraExplorerBarItem12.Key = "Calendar View"
        UltraExplorerBarItem12.Tag = "Calendar View"
        UltraExplorerBarItem12.Text = "Calendar View"
        UltraExplorerBarItem13.Key = "Timer"
        UltraExplorerBarItem13.Tag = "Timer"
        UltraExplorerBarItem13.Text = "Timer"
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem9, UltraExplorerBarItem10, UltraExplorerBarItem11, UltraExplorerBarItem12, UltraExplorerBarItem13})
        UltraExplorerBarGroup2.Key = "TimeExpense"
        UltraExplorerBarGroup2.Text = "Time && Expense"
        UltraExplorerBarItem14.Key = "Billing"
        UltraExplorerBarItem14.Tag = "Billing"
        UltraExplorerBarItem14.Text = "Billing Navigator"
        UltraExplorerBarItem15.Key = "Billing Review"
        UltraExplorerBarItem15.Tag = "Billing Review"
        UltraExplorerBarItem15.Text = "Billing Review"
        UltraExplorerBarItem16.Key = "Invoice Review"
        UltraExplorerBarItem16.Tag = "Invoice Review"
        UltraExplorerBarItem16.Text = "Invoice Review"
        UltraExplorerBarItem17.Key = "Manual Invoice"
        UltraExplorerBarItem17.Tag = "Manual Invoice"
        UltraExplorerBarItem17.Text = "Manual Invoice"
        UltraExplorerBarItem18.Key = "Payments"
        UltraExplorerBarItem18.Tag = "Payments"
        UltraExplorerBarItem18.Text = "Payments"
        UltraExplorerBarGroup3.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem14, UltraExplorerBarItem15, UltraExplorerBarItem16, UltraExplorerBarItem17, UltraExplorerBarItem18})
        UltraExplorerBarGroup3.Key = "Billing"
        UltraExplorerBarGroup3.Text = "Billing"
        UltraExplorerBarItem19.Key = "BillQuick Interview"
        UltraExplorerBarItem19.Tag = "BillQuick Interview"
        UltraExplorerBarItem19.Text = "BillQuick Interview"
        UltraExplorerBarItem20.Key = "ProjectW"
        UltraExplorerBarItem20.Tag = "ProjectW"
        UltraExplorerBarItem20.Text = "Project"
        UltraExplorerBarItem21.Key = "ClientW"
        UltraExplorerBarItem21.Tag = "ClientW"
        UltraExplorerBarItem21.Text = "Client"
        UltraExplorerBarItem22.Key = "EmployeeW"
        UltraExplorerBarItem22.Tag = "EmployeeW"
        UltraExplorerBarItem22.Text = "Employee"
        UltraExplorerBarItem23.Key = "Activity"
        UltraExplorerBarItem23.Tag = "Activity"
        UltraExplorerBarItem23.Text = "Activity"
        UltraExplorerBarItem24.Key = "Expense"
        UltraExplorerBarItem24.Tag = "Expense"
        UltraExplorerBarItem24.Text = "Expense"
        UltraExplorerBarItem25.Key = "Service Fee Schedule"
        UltraExplorerBarItem25.Tag = "Service Fee Schedule"
        UltraExplorerBarItem25.Text = "Service Fee Schedule"
        UltraExplorerBarItem26.Key = "Expense Fee Schedule"
        UltraExplorerBarItem26.Tag = "Expense Fee Schedule"
        UltraExplorerBarItem26.Text = "Expense Fee Schedule"
        UltraExplorerBarItem27.Key = "Phased Invoice"
        UltraExplorerBarItem27.Tag = "Phased Invoice"
        UltraExplorerBarItem27.Text = "Phased Invoice"
        UltraExplorerBarItem28.Key = "Invoice Wizard"
        UltraExplorerBarItem28.Tag = "Invoice Wizard"
        UltraExplorerBarItem28.Text = "Invoice Wizard"
        UltraExplorerBarItem29.Key = "Timeslips Conversion"
        UltraExplorerBarItem29.Tag = "Timeslips Conversion"
        UltraExplorerBarItem29.Text = "Timeslips Conversion"
        UltraExplorerBarGroup4.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem19, UltraExplorerBarItem20, UltraExplorerBarItem21, UltraExplorerBarItem22, UltraExplorerBarItem23, UltraExplorerBarItem24, UltraExplorerBarItem25, UltraExplorerBarItem26, UltraExplorerBarItem27, UltraExplorerBarItem28, UltraExplorerBarItem29})
        UltraExplorerBarGroup4.Key = "Wizards"
        UltraExplorerBarGroup4.Text = "Wizards"
        Me.MainExpBar.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4})
        Me.MainExpBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainExpBar.Location = New System.Drawing.Point(0, 0)
        Me.MainExpBar.Name = "MainExpBar"
        Me.MainExpBar.Size = New System.Drawing.Size(190, 582)
        Me.MainExpBar.TabIndex = 0
        '
        'MainTabbedCtr
        '
        Me.MainTabbedCtr.MdiParent = Me
        '
        'sbFrmMain
        '
        Me.sbFrmMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Panel1, Me.Panel2, Me.Panel3})
        Me.sbFrmMain.Location = New System.Drawing.Point(0, 634)
        Me.sbFrmMain.Name = "sbFrmMain"
        Me.sbFrmMain.Size = New System.Drawing.Size(1000, 22)
        Me.sbFrmMain.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.AutoSize = False
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(220, 17)
        Me.Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Spring = True
        Me.Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.AutoSize = False
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(100, 17)
        '
        'diaFileOpen
        '
        Me.diaFileOpen.Title = "Open"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 656)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me.sbFrmMain)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "BillQuick 2008"
        CType(Me.MainMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockfrmMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        CType(Me.MainExpBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainTabbedCtr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sbFrmMain.ResumeLayout(False)
        Me.sbFrmMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
