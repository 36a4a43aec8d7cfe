' Declares the state and controls of a form that pairs two OLE DB data adapters, each with select,
' insert, update and delete commands, plus a third adapter for combos and one shared DataSet. A
' lazily created shared default instance gives callers one form to reuse. The constructor raises
' the loading flags before building the designer controls and then runs InitializeForm, so
' anything that fires during setup can check those flags. Dispose releases the designer component
' container before handing off to the base form.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility

Imports BQInstrument90
Imports BQCommonUtil90.CommonUtil
Imports BQActivityWiz90.frmActivityWiz

Imports BQMYOBIntegration90
Imports BQPTIntegration90

Imports BQCommonUtil90
Imports BQSBAIntegration90
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Starts at NONE, so no dropdown counts as being in add-new mode until code assigns one.
    ''' </summary>
    Private CURRENT_ADDNEW_COMBO As ADDNEW_DROPDOWN = ADDNEW_DROPDOWN.NONE
    ''' <summary>
    ''' Value of the Win32 message that asks a window for its minimum and maximum tracking size.
    ''' </summary>
    Private Const WM_GETMINMAXINFO As Integer = &H24

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Shared by every instance; while it is True, DefInstance throws away its stored form and
    ''' returns Nothing, so callers must test the result before use.
    ''' </summary>
    Private Shared _NoRecords As Boolean = False

#End Region
#Region " Declarations "
    Private blnIsInAddNew As Boolean = False
    Private blnIsLoading As Boolean
    Private f_dtLastRefreshed As System.DateTime
    Dim dvEmp As System.Data.DataView
    Dim dvEG As System.Data.DataView
    Dim dvAC As System.Data.DataView
    Dim dvAG As System.Data.DataView
    ' for Filters
    Private fb_SkipEmployeeControl As Boolean = True
#End Region
#Region " General Form Declarations "

    Friend WithEvents f_daFeeSchedule As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents f_CmdFSSel As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdFSIns As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdFSUpd As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdFSDel As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_daFeeSheDetails As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents f_CmdFSDetailSel As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdFSDetailIns As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdFSDetailUpd As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdFSDetailDel As System.Data.OleDb.OleDbCommand

    ''' <summary>
    ''' Each of these four arrays holds three entries, indexes 0 to 2, because a Visual Basic array
    ''' bound is inclusive.
    ''' </summary>
    Private fs_Select(2) As String
    Private fs_Where(2) As String
    Private fs_Orderby(2) As String
    Private fs_From(2) As String

    Private fi_ComboChange As Short
    Private fi_FormActive As Short
    Friend WithEvents f_daCombos As System.Data.OleDb.OleDbDataAdapter

    ''' <summary>
    ''' Created by the field initializer, so the DataSet already exists when the constructor body
    ''' calls InitializeComponent and InitializeForm.
    ''' </summary>
    Friend WithEvents f_dsFeeSchedule As System.Data.DataSet = New DataSet
    Private fi_StatusFocus As Short = 0
    Private fb_ChangeActive As Boolean
    Private fb_DeleteinProgress As Boolean

    Private fi_FiltersOff As Short
    Private fi_ShiftDown As Integer
    Private fi_EmpComboIndex As Integer
    Private fs_LastID As String

    Dim WithEvents f_Table As DataTable

    Private fbAllowUpdate As Boolean = False
    Private fbAllowInsert As Boolean = False
    Private fbAllowDelete As Boolean = False
    ''' <summary>
    ''' Boolean despite its prefix; the constructor sets it True before any control is created.
    ''' </summary>
    Private fi_FormLoad As Boolean = False

    Friend WithEvents dropdownEmp As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownAC As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownAG As Infragistics.Win.UltraWinGrid.UltraDropDown
    Private fbSortInProgress As Boolean = False
    Private fbFilterInProgress As Boolean = False
    Private fb_AddNewMode As Boolean = False
    Private fb_CheckDesc As Boolean = False
    Private fbFilterSelInProgress As Boolean

    Friend WithEvents frmFeeShed_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmFeeShed_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFeeShed_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFeeShed_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFeeShed_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmbStatus As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chkShowVendors As System.Windows.Forms.CheckBox
    Friend WithEvents pnlFilterTB As System.Windows.Forms.Panel
    Friend WithEvents tbrFilter As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents pnlFilterTB_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents pnlFilterTB_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel

#End Region

#Region " Windows Form Designer generated code "

    Public Shared Property DefInstance() As frmFeeShed
        Get
            ' A closed form is disposed, so the next read builds a fresh one instead of returning
            ' a dead window. The initializing flag stays True only while the constructor runs.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmFeeShed()
                m_InitializingDefInstance = False
            End If
            ' Checked after any creation above, so even a freshly built form is dropped and
            ' Nothing is returned while the flag is set.
            If _NoRecords Then
                m_vb6FormDefInstance = Nothing
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmFeeShed)
            ' Assigning Nothing clears the stored form, and the next read then builds a new one.
            m_vb6FormDefInstance = Value
        End Set
    End Property
    ''' <summary>Default instance for Visual Basic.</summary>
    Private Shared m_vb6FormDefInstance As frmFeeShed
    ''' <summary>Used to identify if Visual Basic default instance is initializing.</summary>
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        ' Both flags are raised before InitializeComponent, so events raised while the controls
        ' are built can tell the form is still loading.
        fi_FormLoad = True
        blnIsLoading = True
        ' Shows the wait cursor across the whole control and form setup.
        Cursor.Current = Cursors.WaitCursor
        InitializeComponent()
        ' Runs only after InitializeComponent has created the controls it can work with.
        InitializeForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container may be Nothing when the designer added no components, so it is disposed
        ' only when it exists and only on an explicit dispose.
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        ' The base form is always disposed, even when there is no component container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region


End Class
