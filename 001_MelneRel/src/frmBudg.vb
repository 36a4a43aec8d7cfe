Imports BQClientWiz90
Imports BQQBWizard90
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    Dim blnAddedNew As Boolean
    'for general purpose
    Dim dAdapterGen As OleDbDataAdapter
    Dim cmdBldr As OleDbCommandBuilder
    ''' <summary>
    ''' In VB.NET the As clause applies to every name in the list, so all three are DataView
    ''' variables.
    ''' </summary>
    Dim dvEmployeeGroup, dvActivityGroup, dvExpenseGroup As DataView
    ''' <summary>
    ''' As above, every name in this list is a DataView.
    ''' </summary>
    Dim dvEmp, dvEG, dvEC, dvXG, dvAC, dvAG, dvFSD, dvFS, dvEFSD, dvEFS As DataView

    Dim cMgr As CurrencyManager
    Dim fbFormLoaded As Boolean = False
    Dim fbIsAddNewMode As Boolean = False
    Dim fbIsInAddNewEstimateMode As Boolean = False

    Friend WithEvents EmployeeDropDown As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents ActivityDropDown As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents ExpenseDropDown As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents chkActRates As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Holds DateTime.MinValue until first assigned.
    ''' </summary>
    Private f_dtLastRefreshed As DateTime
    Private fb_SkipEmployeeControl As Boolean = True


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Data loading happens here in the constructor, not in a Load handler. Creating the form does
    ''' the loading work even if the form is never shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fp_FormLoad()
        ' This flag is set only after fp_FormLoad returns, so it stays False for everything that
        ' runs during loading. Code that must ignore load-time events can test it to tell them
        ' apart from user changes.
        fbFormLoaded = True
    End Sub

    'Form overrides dispose to clean up the component list.

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True. On the finalizer path they
        ' may already have been collected.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class must be called on both paths so the window handle is still released.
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
    ''' <summary>
    ''' A field initializer runs after MyBase.New and before the rest of the constructor. The
    ''' dataset therefore already exists when InitializeComponent and fp_FormLoad use it.
    ''' </summary>
    Friend dsBudget As New System.Data.DataSet
    ''' <summary>
    ''' Shared fields belong to the type, not to an instance. Disposing one form does not clear
    ''' them.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmBudg
    Private Shared m_InitializingDefInstance As Boolean
#End Region


    Private fs_LastID As String
    Private fb_isFormLoaded As Boolean

    ''' <summary>
    ''' Shared, so one value is seen by every open frmBudg. Changing it in one form changes it for
    ''' all of them, and it starts True for the first.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True
    ''' <summary>
    ''' All three are Double and start at zero until assigned.
    ''' </summary>
    Private fd_tax1, fd_tax2, fd_tax3 As Double
    ''' <summary>
    ''' New String(1) {} gives an upper bound of 1, not a length of 1. Each of these four arrays
    ''' therefore holds two elements, at indexes 0 and 1.
    ''' </summary>
    Dim fs_Select() As String = New String(1) {}
    Dim fs_Where() As String = New String(1) {}
    Dim fs_Orderby() As String = New String(1) {}
    Dim fs_From() As String = New String(1) {}

End Class
