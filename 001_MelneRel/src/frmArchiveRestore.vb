' Declares a Windows Forms dialog that pairs an archive-or-restore choice with a project-or-client
' choice, shown above an Infragistics grid (GridProjCli) and toolbars. The constructor builds the
' designer controls first and then calls Intialization, so that setup can use every control.
' Class-level fields hold an OleDb connection, two data adapters and a DataSet, plus the sort,
' selection and SQL-text state that the form's code works with.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

      'This call is required by the Windows Form Designer.
        InitializeComponent()

      'Add any initialization after the InitializeComponent() call
        Intialization()

    End Sub

      'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit dispose (disposing True), not from
        ' a finalizer; the base form is disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

      'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblArchiveRestore As System.Windows.Forms.Label
    Friend WithEvents GroupArchiceRestore As System.Windows.Forms.GroupBox
    Friend WithEvents optArchive As System.Windows.Forms.RadioButton
    Friend WithEvents optRestore As System.Windows.Forms.RadioButton
    Friend WithEvents optProject As System.Windows.Forms.RadioButton
    Friend WithEvents optClient As System.Windows.Forms.RadioButton
    Friend WithEvents GridProjCli As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ArchiveRestoreToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tbrAR As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblOption2 As System.Windows.Forms.Label
    Friend WithEvents lblOption1 As System.Windows.Forms.Label
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    ''' <summary>
    ''' Shared fields hold a single value for the whole class, not one per form instance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmArchiveRestore
    Private Shared m_InitializingDefInstance As Boolean
    Friend WithEvents frmArchiveRestore_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmArchiveRestore_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmArchiveRestore_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmArchiveRestore_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmArchiveRestore_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
#End Region
    ''' <summary>
    ''' A class-level Dim makes a Private field, so these names and the state below are visible only
    ''' inside this form.
    ''' </summary>
    Dim fs_ClientName As String = "Client"
    Dim fs_ProjectName As String = "Project"
    Dim fs_ExpenseLogName As String = "Expense"
    Dim fs_TimeEntryName As String = "TimeEntry"
    Dim fb_Project As Boolean
    Dim fi_ColSortedBy As Integer
    Dim fs_LastSortedBy As String
    Dim fs_ArchiveDir As String
    Dim fi_ShiftDown As Integer
    ''' <summary>
    ''' Starts True for each new instance of the form.
    ''' </summary>
    Dim frmload As Boolean = True
    Dim nSelectedRows As Integer
    Dim cnAR3 As OleDbConnection
    Dim adapterProjCli As OleDbDataAdapter
    Dim adapterRestore As OleDbDataAdapter
    Dim dsArchiveRestore As DataSet
    Dim fi_DataRestored As Integer
    Dim fs_connectstring2 As String
    Dim fs_Select As String
    Dim fs_Orderby As String
    ''' <summary>
    ''' _NoRecords is Shared, so every open instance sees the same value, while _noArchive belongs
    ''' to each instance.
    ''' </summary>
    Shared _NoRecords As Boolean = False
    Private _noArchive As Boolean = False
    ''' <summary>
    ''' &amp;H24 is 36, the Win32 WM_GETMINMAXINFO message that Windows sends to ask a window for
    ''' its minimum and maximum size.
    ''' </summary>
    Public Const WM_GETMINMAXINFO As Integer = &H24
    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to the checkbox's events.
    ''' </summary>
    Friend WithEvents Chck_overwrite As System.Windows.Forms.CheckBox
End Class
