' A Windows Forms window whose declarations hold OleDb adapters and commands, a DataSet, DataView
' fields, a CurrencyManager, third-party combo, grid, tab and toolbar controls, and flags for load
' and add-new state. The constructor runs InitializeComponent to build the controls, then
' fp_FormLoad, and only then sets fbFormLoaded, so that flag reads False for the whole of both
' calls. Dispose releases the designer's component container before handing off to the base form.
' The shared fields hold one value for the whole class rather than one per window.
Partial Public Class frmEstimate
    Inherits System.Windows.Forms.Form
    Dim blnAddedNew As Boolean
    ''' <summary>
    ''' Declared without New, so it is Nothing until some code assigns an adapter to it.
    ''' </summary>
    Dim dAdapterGen As System.Data.OleDb.OleDbDataAdapter
    'Select by Employee Name have to have Drop down with Employee ID as Primary Key, Name second
    Dim cmdBldr As System.Data.OleDb.OleDbCommandBuilder
    Dim dvEmp As System.Data.DataView
    Dim dvEG As DataView
    Dim dvEC As DataView
    Dim dvXG As DataView
    Dim dvAC As DataView
    Dim dvAG As DataView
    Dim dvFSD As DataView
    Dim dvFS As DataView

    Dim dvEFSD As DataView
    Dim dvEFS As DataView
    ''' <summary>
    ''' Has no initializer, so it stays Nothing until a binding context supplies a CurrencyManager
    ''' and the code assigns it.
    ''' </summary>
    Dim cMgr As System.Windows.Forms.CurrencyManager
    ''' <summary>
    ''' Is still False while InitializeComponent and fp_FormLoad run, and becomes True only after
    ''' both have returned.
    ''' </summary>
    Dim fbFormLoaded As Boolean = False

    ''' <summary>
    ''' Both add-new flags start False, so a freshly constructed window is not in either add-new
    ''' mode.
    ''' </summary>
    Dim fbIsAddNewMode As Boolean = False
    Dim fbIsInAddNewEstimateMode As Boolean = False

    Friend WithEvents cmbBudgStatus As Infragistics.Win.UltraWinEditors.UltraComboEditor

    ''' <summary>
    ''' An unassigned DateTime field holds DateTime.MinValue, so that value means no time has been
    ''' stored here yet.
    ''' </summary>
    Private f_dtLastRefreshed As DateTime

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fp_FormLoad()
        ' If fp_FormLoad throws, the constructor fails before reaching this line, and the flag is
        ' never set.
        fbFormLoaded = True
    End Sub


    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on an explicit Dispose; a call with disposing
        ' False skips it and goes straight to the base.
        If disposing Then
            ' Checked because components can be Nothing, and calling Dispose on Nothing would
            ' throw a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the base form always gets to release its own handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents panelTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbBudgetID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbFS As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbEmpID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents dropdownExpense As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownActivity As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblActivityTot As System.Windows.Forms.Label
    Friend WithEvents dAdapterActivity As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents cmdSelectActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdInserttActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdUpdateActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdDeleteActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' Field initializers run right after MyBase.New and before InitializeComponent, so this
    ''' DataSet already exists when the designer code and fp_FormLoad run.
    ''' </summary>
    Friend dsBudget As New System.Data.DataSet
    Friend WithEvents lblExpenseTot As System.Windows.Forms.Label
    Friend WithEvents lblBudgetTotal As System.Windows.Forms.Label
    Friend WithEvents lblFake As System.Windows.Forms.Label
    Friend WithEvents gridBudgetActivity As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridBudgetExpense As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents mskMisc As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolTipBudget As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbEFS As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkApprove As System.Windows.Forms.CheckBox
    Friend WithEvents MnuBud As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents lnkSearch As System.Windows.Forms.LinkLabel
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabBudget As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents TabPage1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TabPage2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmEstimate_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmEstimate_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEstimate_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEstimate_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEstimate_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chkShowPercentDone As System.Windows.Forms.CheckBox
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem

#End Region

    ''' <summary>
    ''' Shared fields belong to the class, so every frmEstimate instance reads and writes this same
    ''' reference.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmEstimate
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Has no initializer, so it is Nothing until assigned.
    ''' </summary>
    Private fs_LastID As String
    ''' <summary>
    ''' Separate from fbFormLoaded; the constructor sets only fbFormLoaded, so this one stays False
    ''' unless other code sets it.
    ''' </summary>
    Private fb_isFormLoaded As Boolean
    ''' <summary>
    ''' The three tax values start at 0.0, so any arithmetic done with them before assignment works
    ''' with zero.
    ''' </summary>
    Private fd_tax1 As Double
    Private fd_tax2 As Double
    Private fd_tax3 As Double
    ''' <summary>
    ''' A VB bound of (1) is an upper index, so each of these four arrays has two slots, 0 and 1,
    ''' and every slot starts as Nothing.
    ''' </summary>
    Private fs_Select(1) As String
    Private fs_Where(1) As String
    Private fs_Orderby(1) As String
    Private fs_From(1) As String
    ''' <summary>
    ''' Starts True for each new instance.
    ''' </summary>
    Private fb_SkipEmployeeControl As Boolean = True 'i kill the one from vb6

    ''' <summary>
    ''' Shared across all instances and starts True, so a change made through one window is seen by
    ''' every other window.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True

End Class
