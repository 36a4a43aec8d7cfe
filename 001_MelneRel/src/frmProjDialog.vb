' Declares the controls and private state of a Windows Forms dialog built from standard labels,
' text boxes and radio buttons alongside Infragistics grids, combos, tab pages and a toolbar
' manager. The constructor calls InitializeComponent before anything else can use the controls.
' Dispose releases the components container only when called with disposing set to True, and
' always hands off to the base form. Option Strict Off lets the class use implicit narrowing
' conversions and late binding without compile errors.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Oledb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Shared

Partial Public Class frmProjDialog
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these fields receive the controls' events;
    ''' Public fields are reachable from any caller, Friend ones only within the same assembly.
    ''' </summary>
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents ttClone As System.Windows.Forms.ToolTip
    Public WithEvents txtSettleAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtSetContAmt As System.Windows.Forms.Label
    Friend WithEvents pnlMerge As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents optExistingProj As System.Windows.Forms.RadioButton
    Friend WithEvents optNewProj As System.Windows.Forms.RadioButton
    Public WithEvents cmbMergeProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Public WithEvents gridProjects As Infragistics.Win.UltraWinGrid.UltraGrid
    Public WithEvents txtMergeProjDesc As System.Windows.Forms.TextBox
    Public WithEvents txtMergeProjCode As System.Windows.Forms.TextBox
    Public WithEvents txtMergeProjPhase As System.Windows.Forms.TextBox
    Friend WithEvents txtNewMergeProjID As System.Windows.Forms.Label
    Friend WithEvents grpMergeNew As System.Windows.Forms.GroupBox
    Friend WithEvents cmbProjMgr As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClient As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TBMerge As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents _frmProjDialog_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmProjDialog_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmProjDialog_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmProjDialog_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents TabProjectDlg As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents TBProjectMerg As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TabSetAmnt As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPercTotalProj As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCreateNewPhase As System.Windows.Forms.Label

    ''' <summary>
    ''' Has no initializer, so it starts as False for each new dialog instance.
    ''' </summary>
    Dim OKClick As Boolean

    ''' <summary>
    ''' Starts at zero, so it holds a defined Decimal value before anything assigns it.
    ''' </summary>
    Dim SettledAmt As Decimal = 0
    Private m_DialogType As String
    Private m_ProjectsMerged As Boolean
    Private drProjectPhase As DataRow
    Private drProjectPhaseTobeAdded As DataRow

    ''' <summary>
    ''' Created together with the form, so it is never Nothing while the dialog is alive; WithEvents
    ''' allows handlers for the DataSet's own events.
    ''' </summary>
    Private WithEvents dsProjectPhase As New DataSet

    Dim dblTotProjAmount As Double

    Private _ProjectConSettlementPercent As Decimal
    ''' <summary>
    ''' Starts False, so the percent above counts as unchanged until something sets this flag.
    ''' </summary>
    Private _bProjectConSettlementPercentChanged As Boolean = False

    ''' <summary>
    ''' Starts True, unlike the other Boolean fields, which default to False.
    ''' </summary>
    Private fb_SkipEmployeeControl As Boolean = True
    Private s_ProjectID As String
    Private s_EmployeeID As String
    Private _setViewBy As ViewBY

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents control fields have no value
    ''' until it creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A False value means the call came from finalization, where other managed objects must
        ' not be touched, so components is skipped.
        If disposing Then
            ' Guards against a form whose designer code never created a components container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form releases its own window resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
