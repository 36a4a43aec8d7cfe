' Declares the fields and controls of a search form that works through OleDb, and builds it
' through its constructor: the designer controls are created first, then fp_CheckSecurity runs. If
' fp_CheckSecurity throws CustomException, the form closes itself and sets NoAccess for the code
' that created it. Dispose releases the designer's component container before handing off to the
' base form. Shared fields hold one form reference and one flag at class level.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form
    Private fs_Table As String
    Dim fi_FakeHits As Integer
    Dim fi_rsLoaded As Boolean
    Private dAdapter As OleDbDataAdapter
    Private dtCmbFields As DataTable
    Private lArrayCombo() As String
    Private f_strPrintCriteria As String
    Private blnIsEstimate As Boolean
    Private blnIsSub As Boolean
    Private f_FieldSelected As String

    Friend WithEvents gbFilters As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gridTables As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' chk1 to chk5, txtFind1 to txtFind5 and cmbMatch1 to cmbMatch5 make up five numbered rows.
    ''' Only rows 2 to 5 also get an opt?a/opt?o radio pair; row 1 has none.
    ''' </summary>
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtFind1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbMatch1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbMatch2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbMatch3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbMatch4 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbMatch5 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtFind2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFind3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFind5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFind4 As System.Windows.Forms.TextBox
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optOne As System.Windows.Forms.RadioButton
    Friend WithEvents cmbField As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents opt2a As System.Windows.Forms.RadioButton
    Friend WithEvents opt2o As System.Windows.Forms.RadioButton
    Friend WithEvents opt3a As System.Windows.Forms.RadioButton
    Friend WithEvents opt3o As System.Windows.Forms.RadioButton
    Friend WithEvents opt4a As System.Windows.Forms.RadioButton
    Friend WithEvents opt4o As System.Windows.Forms.RadioButton
    Friend WithEvents opt5a As System.Windows.Forms.RadioButton
    Friend WithEvents opt5o As System.Windows.Forms.RadioButton
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents gridDetails As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ToolTipSearch As System.Windows.Forms.ToolTip
    Friend WithEvents lblSeacrch As System.Windows.Forms.LinkLabel
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmSearch_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmSearch_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSearch_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSearch_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSearch_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents gbSearch As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Dim at class level declares Private fields, so these fb_Allow flags are visible only inside
    ''' frmSearch. Each one is False until something assigns it.
    ''' </summary>
    Dim fb_AllowRead As Boolean
    Dim fb_AllowActivity As Boolean
    Dim fb_AllowBudget As Boolean
    Dim fb_AllowClient As Boolean
    Dim fb_AllowClientContact As Boolean
    Dim fb_AllowEmployee As Boolean
    Dim fb_AllowExpense As Boolean
    Dim fb_AllowExpenseLog As Boolean
    Dim fb_AllowFeeSchedule As Boolean
    Dim fb_AllowPayment As Boolean
    Dim fb_AllowProject As Boolean
    Dim fb_AllowTimeEntry As Boolean
    Dim fb_AllowTransaction As Boolean
    Dim fb_AllowEstimate As Boolean


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        ' InitializeComponent has to run first so the controls exist before the security check.
        ' Only CustomException is caught here, so any other exception propagates out of New and no
        ' form reaches the caller.
        Try
            fp_CheckSecurity()
        Catch ex As CustomException
            Me.Close()
            NoAccess = True
        End Try

        'Add any initialization after the InitializeComponent() call

    End Sub



    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are disposed only on an explicit Dispose, when disposing is True, and
        ' not during finalization. The base Dispose runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Starts False and is set True only by the constructor's CustomException handler. Because it
    ''' is Friend, the creating code in the same assembly can test it after New returns.
    ''' </summary>
    Friend NoAccess As Boolean


    ''' <summary>
    ''' This field initializer runs right after MyBase.New and before InitializeComponent, so each
    ''' form instance gets its own clsCustomizeGridControl.
    ''' </summary>
    Private CustomizeGridControl As New clsCustomizeGridControl

    ''' <summary>
    ''' These Shared fields belong to the class, not to an instance, so one frmSearch reference and
    ''' one Boolean are held across all instances.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmSearch
    Private Shared m_InitializingDefInstance As Boolean
End Class
