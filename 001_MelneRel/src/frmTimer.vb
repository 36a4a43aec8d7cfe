' A Windows Forms window whose constructor runs its setup under a wait cursor. It builds the
' designer controls, adds itself to the Forms collection, then calls InitializeForm followed by
' fp_FormLoad, and only then sets blnIsLoading. Most fields are per instance, while the Shared
' ones hold one value across every frmTimer. Dispose reverses the registration by removing the
' form from mdlMain.Forms.
Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBeep As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkExtra As System.Windows.Forms.CheckBox

    Private Shared m_vb6FormDefInstance As frmTimer
    Private Shared m_InitializingDefInstance As Boolean
    Private Shared _NoRecords As Boolean = False
    Private ls_fontName As String = "Arial"
    Private li_fontsize As Short = 10
    Private fntStyle As FontStyle = FontStyle.Regular
    Private fbFilterSelInProgress As Boolean = False
    Private dAdapterGen As OleDb.OleDbDataAdapter
    Private fsFilterPanelString As String
    Private flv_IsOnlyBHours As Boolean
    Private Shared _InstanceIsOn As Boolean = False
    Private strDescription As String
    Private fbFilterTabVisited As Boolean = False
    Private blnGetDefaultOnce As Boolean
    Private fi_StopTimer As Short
    Private fbAllowLog As Boolean = False
    Private fb_SkipEmployeeControl As Boolean = True
    Private fs_GotFocusText As String
    Private fs_CurrEmpBillRate As String
    Private fs_CurrEmpCostRate As String
    Private fs_LastTotProjID As String
    Private fs_CurrProjName As String
    Private fs_CurrProjFS As String
    Private fs_CurrProjectConType As String
    Private fs_CurrProjectConAmt As String
    Private fs_CurrCalc_TotalLaborBillAmtWOExtra As String
    Private fs_CurrCalc_TotNonReimbExpCost As String
    Private fs_BillRateFromEmp As String
    Private fs_CostRateFromEmp As String
    Private fdbl_TimeIncr As Double
    Private fi_TEDateLimit As Integer
    Private fi_TEDateFutureDays As Integer
    Private fs_lasttime As String
    Private gv_TimerStart As Object
    Private gv_ClockStart As Object
    Private gb_Chime As Boolean = False
    Private fb_ALLOW_ZERO_TIME_ENTRY As Boolean = False
    Private f_dtLastRefreshed As DateTime
    Private blnIsLoading As Boolean
    Private dvEmp As DataView
    Private dvProj As DataView
    Private dvAC As DataView
    Private gs_formcaption As String
    ''' <summary>
    ''' Each of these query-part arrays is declared with upper bound 4, so it has five slots,
    ''' indexes 0 through 4.
    ''' </summary>
    Private fs_Select(4) As String
    Private fs_Where(4) As String
    Private fs_WhereB(4) As String
    Private fs_Orderby(4) As String
    Private fs_From(4) As String
    Private fs_lastsearch As String

    Private fi_DeleteinProgress As Boolean
    Private fb_isNewRow As Boolean
    Private fb_StopatLimit As Boolean
    Private fb_Use_AcfromBudgetOnly As Boolean
    Private fb_Use_EmpfromBudgetOnly As Boolean
    Private fs_budgetID As String
    Private fb_ACrateSwitch As Boolean
    Friend fs_handle As String
    Friend fb_MessageOff As Boolean = False
    Private fbPreventTEvals As Boolean = False

    Private fi_HoursOver24 As Short = 0
    Private fi_AutoPost As Short
    ''' <summary>
    ''' Field initializers run after MyBase.New but before InitializeComponent. The
    ''' frmMain.DefInstance reference is therefore read once as each frmTimer is built and kept for
    ''' that form's lifetime.
    ''' </summary>
    Private objMain As frmMain = frmMain.DefInstance
    Private fb_isMouseDown As Boolean = False
    Dim ld_Beepvalue As Double
#Region "Data Source Properties"
    ''' <summary>
    ''' Each form gets its own DataSet here and at f_dsCommon, along with its own common adapter.
    ''' The time-entry adapter and its four commands stay Nothing until they are assigned.
    ''' </summary>
    Friend WithEvents f_dsTimeEntry As DataSet = New DataSet
    Friend WithEvents f_daTimeEntry As OleDb.OleDbDataAdapter
    Friend WithEvents f_TESelectCmd As OleDb.OleDbCommand
    Friend WithEvents f_TEInsertCmd As OleDb.OleDbCommand
    Friend WithEvents f_TEUpdateCmd As OleDb.OleDbCommand
    Friend WithEvents f_TEDelCmd As OleDb.OleDbCommand
    Friend WithEvents f_dsCommon As DataSet = New DataSet
    Friend WithEvents f_daCommon As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
#End Region

    Public Sub New()

        MyBase.New()

        ' Cursor.Current is set back to the default at the end of the constructor. The wait cursor
        ' therefore covers control creation and both setup calls.
        Cursor.Current = Cursors.WaitCursor

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Forms.Add(Me)
        ' InitializeForm runs before fp_FormLoad, and both run after Forms.Add. The form is
        ' already registered while they execute.
        InitializeForm()

        fp_FormLoad()

        ' This is set only after both setup calls return. Any code they run sees blnIsLoading at
        ' its default value of False.
        blnIsLoading = True

        Cursor.Current = Cursors.Default

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are disposed only on an explicit Dispose call. On the finalizer path,
        ' where disposing is False, they are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether disposing is True or False. The form is removed from mdlMain.Forms on
        ' either path, matching the Forms.Add in the constructor, before the base form is
        ' disposed.
        mdlMain.Forms.Remove(Me)
        MyBase.Dispose(disposing)
    End Sub

End Class
