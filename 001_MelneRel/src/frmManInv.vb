' Defines part of a partial Windows Forms class: its constructor, its disposal, and the
' per-instance state that the rest of the class works from. The constructor shows the wait cursor,
' builds the designer controls, then calls InitializeForm, and only after that marks the form as
' loaded. The fields hold invoice-row arrays, OleDb adapters and commands, datasets, and Boolean
' flags that the class's event handlers share.
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports BQQBWizard90
Imports DAO

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        Cursor.Current = Cursors.WaitCursor
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        InitializeForm()

        ' fbFormLoaded keeps its initializer value of False through InitializeComponent and
        ' InitializeForm, and turns True only after both return.
        fbFormLoaded = True

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, and components can be Nothing when
        ' the designer added no components.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs on both paths so the form's own handle and controls are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents mskMisc As System.Windows.Forms.TextBox
    Friend WithEvents mskDisc As System.Windows.Forms.TextBox
    Friend WithEvents mskPaidToday As System.Windows.Forms.TextBox
    Friend WithEvents cmbInv As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents frameHeader As System.Windows.Forms.Panel

#End Region

    ''' <summary>
    ''' These are Shared, so a single value serves every instance of the form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmManInv
    Private Shared m_InitializingDefInstance As Boolean

    Dim f_dtLastRefreshed As DateTime
    Dim fg_TermID, fg_CurID As System.Guid
    ''' <summary>
    ''' VB runs field initializers right after MyBase.New, so myTable, f_dsProject and f_daProject
    ''' already exist when InitializeForm runs.
    ''' </summary>
    Dim myTable As New System.Data.DataTable
    Dim ActExp As DataTable
    Dim fs_GotFocusText, fs_GotFocusAmt As String
    Dim fb_ClientFormWasLoaded As Boolean = False
    Dim ls_fontName As String = "Arial"
    Dim li_fontsize As Short = 10
    Dim fntStyle As FontStyle = FontStyle.Regular
    Dim fi_RowNum As Integer

    ''' <summary>
    ''' These parallel arrays have no bounds and stay Nothing until they are ReDim'd.
    ''' </summary>
    Dim fs_MIDescription() As String
    Dim fs_ManInvItemID(), fs_ManInvItemType() As String
    Dim fs_MIAmt(), fs_MITotalAmt(), fs_PercentComplete() As String
    Dim fd_MITax(), fd_MITaxAmt(), fd_MITot() As Double
    Dim fd_MIPercentCompleteToTal() As Double
    Dim fb_ExpFlag() As Boolean
    Dim fb_Memo() As String
    Dim fb_SkipEmployeeControl As Boolean = True

    Dim fi_MaxRows As Integer 'Grid Array Max Rows
    Dim fi_LastRowNum As Integer
    Dim fs_CurrTaxAmt As String
    Dim fs_CurrTotal As String

    Dim f_dsProject As New DataSet
    Dim f_daProject As New OleDb.OleDbDataAdapter
    Dim f_dsTransaction As New DataSet
    Dim fi_CurrentPRA As Double = 0.0
    Dim fi_CurrentCRA As Double = 0.0

    'Track Changes To TE/EL Rows
    Dim fb_IsTEELEdited As Boolean = False

    Dim WithEvents f_daTransaction As System.Data.OleDb.OleDbDataAdapter
    Dim WithEvents f_SelTransCmd As System.Data.OleDb.OleDbCommand
    Dim WithEvents f_InsTransCmd As System.Data.OleDb.OleDbCommand
    Dim WithEvents f_UpdTransCmd As System.Data.OleDb.OleDbCommand
    Dim WithEvents f_DelTransCmd As System.Data.OleDb.OleDbCommand

    ''' <summary>
    ''' A declared bound of 1 gives each array two elements, indexes 0 and 1.
    ''' </summary>
    Dim fs_Select(1), fs_Where(1), fs_Orderby(1), fs_From(1) As String
    Dim fi_CurrTEProcessed, fi_CurrExpProcessed As Integer

    Dim fs_CurrClientID As String
    Dim fg_CurrTransID As System.Guid
    Dim fs_CurrCliConID As String

    Dim fi_addNew As Boolean = True

    Dim fb_TEDetailsClicked As Boolean = False
    Dim fb_ELDetailsClicked As Boolean = False
    Dim isKeyPress As Boolean = False

    Dim li_RetAvail As Double

    Dim fb_cmbProjDD As Boolean = False

    Public fb_IsInvByEstimate As Boolean = False
    Public fb_IsInvByBudget As Boolean = False

    Dim fb_isMouseDown As Boolean = False
    Dim fbFormLoaded As Boolean = False
    Dim fb_WarningDisplayed As Boolean = False
    Dim fb_DeleteJournalEntries As Boolean = False
    Dim fs_CurrentInvNum As String

    ''' <summary>
    ''' Shared, so the value persists across instances and stays set after a form is closed.
    ''' </summary>
    Shared _NoRecords As Boolean = False
End Class
