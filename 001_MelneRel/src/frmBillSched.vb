' Partial part of a Windows Forms form that declares its state fields, grid, toolbar and label
' controls, constructor, disposal and a shared default-instance accessor. The constructor shows
' the wait cursor, builds the designer controls and then calls InitializeForm. DefInstance lazily
' creates one shared form, and creates a new one after the previous form is disposed. While the
' shared _NoRecords flag is True, DefInstance clears the shared reference and returns Nothing
' instead of a form.
#Region "Imports"
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
#End Region

#Region "Instance"
Partial Public Class frmBillSched
    Inherits System.Windows.Forms.Form
#Region "Variables"


    ''' <summary>
    ''' Starts at zero for each new form instance.
    ''' </summary>
    Private li_Count As Integer = 0
    Private li_RetainerLeft As Integer
#End Region

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Both DataSets are created by field initializers, so they already exist before the
    ''' constructor body and InitializeComponent run.
    ''' </summary>
    Friend WithEvents f_dsProject As DataSet = New DataSet
    Friend WithEvents f_dsBillSched As DataSet = New DataSet
    ''' <summary>
    ''' Shared, so it applies to every caller of DefInstance, not to one form; it starts False and
    ''' nothing in this part sets it.
    ''' </summary>
    Private Shared _NoRecords As Boolean = False
    Friend WithEvents _frmBillSched_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBillSched_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBillSched_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBillSched_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private f_dtLastRefreshed As DateTime
    ''' <summary>
    ''' Defaults to True for each new form.
    ''' </summary>
    Private fb_SkipEmployeeControl As Boolean = True

    ''' <summary>
    ''' The wait cursor is set before InitializeComponent so it is visible while the controls are
    ''' built. InitializeForm runs only after the designer controls exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        InitializeForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not during finalization. The base
        ' Dispose runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Shared m_vb6FormDefInstance As frmBillSched
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmBillSched
        Get
            ' A disposed form cannot be shown again, so it is replaced with a new instance instead
            ' of being returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' This flag is True only while the constructor runs from this getter.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmBillSched()
                m_InitializingDefInstance = False
            End If
            ' When _NoRecords is True, the form that was just found or created is dropped and
            ' Nothing is returned, so the next access constructs another form.
            If _NoRecords = True Then
                m_vb6FormDefInstance = Nothing
                ' Inside a VB Get block, assigning to the property name sets the return value; it
                ' does not call the Set accessor.
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If

        End Get
        Set(ByVal Value As frmBillSched)
            ' Setting Nothing makes the next Get construct a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Friend WithEvents cmbBSID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTotNetAmt As System.Windows.Forms.Label
    Friend WithEvents lblProjectConAmt As System.Windows.Forms.Label
    Friend WithEvents lblProjectConRetainer As System.Windows.Forms.Label
    Friend WithEvents lblProjectConType As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblAmt As System.Windows.Forms.Label
    Friend WithEvents lblAmtPerc As System.Windows.Forms.Label
    Friend WithEvents lblRet As System.Windows.Forms.Label
    Friend WithEvents lblRetPerc As System.Windows.Forms.Label
    Friend WithEvents lblNet As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents gridProgPay As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblProjectID As System.Windows.Forms.Label
    Friend WithEvents MnuBS As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSeacrch As System.Windows.Forms.LinkLabel


    Friend WithEvents TabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents TabPage1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmBillSched_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
#End Region


#Region "Declarations"
    Friend WithEvents f_daProject As System.Data.OleDb.OleDbDataAdapter

    Private fs_LastID As String
    ''' <summary>
    ''' These arrays are declared with an upper bound of 0, so each holds exactly one element at
    ''' index 0 until it is resized.
    ''' </summary>
    Private fs_Select(0) As String
    Private fs_Where(0) As String
    Private fs_Orderby(0) As String
    Private fs_From(0) As String
    Private fi_DeleteinProgress As Int16
    Private fbSortInProgress As Boolean = False

#End Region

    ''' <summary>
    ''' All three permissions start False for each new form instance.
    ''' </summary>
    Private fbAllowUpdate As Boolean = False
    Private fbAllowDelete As Boolean = False
    Private fbAllowAddNew As Boolean = False
End Class
#End Region
