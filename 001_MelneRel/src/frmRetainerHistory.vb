' Declares the state and controls of a Windows Form that shows client and project data in grids,
' labels and tabs, with three toolbar managers. The constructor builds the designer controls first
' and then runs form-specific setup, with a wait cursor shown while this runs. Dispose releases
' the designer component container before the base form cleans up. Option Strict Off permits late
' binding and implicit narrowing conversions across the class, while Option Explicit On still
' requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System.Resources
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports SBAIntegration


Partial Public Class frmRetainerHistory
    Inherits System.Windows.Forms.Form
    Private f_dtClientFilter As DataTable
    ''' <summary>
    ''' Declared with upper bound 4, so it holds five strings at indices 0 through 4, each Nothing
    ''' until assigned.
    ''' </summary>
    Private fs_NewProjInfo(4) As String
    Private fiNewRecordEdited As Short
    ''' <summary>
    ''' Created with New at field initialization, so the DataSet exists before the constructor body
    ''' runs and is never Nothing at that point.
    ''' </summary>
    Private dsClient As New DataSet
    Private isLoading As Boolean
    Private fb_NoClients As Boolean
    Private ClientCrcyMgr As System.Windows.Forms.CurrencyManager
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive this table's events, attaching whenever
    ''' a DataTable is assigned to the field and detaching from the previous one.
    ''' </summary>
    Private WithEvents f_TableClient As DataTable
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand

    Private fs_FilterString As String
    Private fs_ClientIDBeforeLeave As String
    ''' <summary>
    ''' Integer flags start at 0 explicitly; fields without initializers here still default to 0,
    ''' False or Nothing.
    ''' </summary>
    Private fi_ChkJointInvoice As Integer = 0
    Private fi_ChkEmailInvoice As Integer = 0
    Private fi_ComboChange As Short
    '**** Re-declaration of Variables ****
    Private fi_AddNew As Short
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned or sized with ReDim,
    ''' and reading its Length before then throws.
    ''' </summary>
    Private fs_ClientID() As String
    Private fi_FormActive As Short
    Private fi_updateclick As Short
    Private fs_WhereClause As String
    Private fs_lastsearch As String
    Private fi_HasProjects As Short
    Private fbFilterSelInProgress As Boolean = False
    ''' <summary>
    ''' Shared, so one value is held for every instance of the form, and a change from any instance
    ''' is seen by all of them; the other permission flags are per instance.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True
    ''' <summary>
    ''' The add, update, delete and group-read flags all start True and stay so unless code changes
    ''' them.
    ''' </summary>
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    Private fbAllowGroupRead As Boolean = True
    Private fb_RestrictAutoAdd As Boolean = True
    Private f_strcmbProj As String
    Private f_strProjCode As String
    Private f_strProjPhase As String
    Private f_strCliID As String
    Private f_strCliCo As String
    Private f_strCliSt As String
    Private f_strCliCity As String
    Private f_strCliState As String
    Private f_strCliZip As String

    ''' <summary>
    ''' Holds a grid row reference that is Nothing until assigned.
    ''' </summary>
    Private rw As UltraGridRow
    ''' <summary>
    ''' Starts True, unlike most boolean flags here, which default to False.
    ''' </summary>
    Private fb_skipEmployeeControl As Boolean = True
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        ' The wait cursor covers control creation and the setup call below, and it is reset to
        ' Default once both return.
        Cursor.Current = Cursors.WaitCursor
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent, so the designer-created control fields are already
        ' assigned when this setup executes.
        subInitializeForm()
        Cursor.Current = Cursors.Default
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the container only on an explicit Dispose (disposing True), not during
        ' finalization. The Nothing check covers a form whose designer code created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always reached, so the base form releases its own resources whether or not the container
        ' existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdClientIDShow As System.Windows.Forms.Button
    Friend WithEvents txtClientIDSel As System.Windows.Forms.TextBox
    Friend WithEvents chkClient As System.Windows.Forms.CheckBox
    Friend WithEvents gridClientID As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkActiveOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cmClient As System.Windows.Forms.ContextMenu
    Friend WithEvents gridClient As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents gridRHReceived As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridRHUsed As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblClientRetAvail As System.Windows.Forms.Label
    Friend WithEvents lblCliRetPaid As System.Windows.Forms.Label
    Friend WithEvents lblProjRetAvail As System.Windows.Forms.Label
    Friend WithEvents lblTotalRetainer As System.Windows.Forms.Label
    Friend WithEvents lblProjRetPaid As System.Windows.Forms.Label
    Friend WithEvents txtCliID As System.Windows.Forms.Label
    Friend WithEvents txtProjID As System.Windows.Forms.Label
    Friend WithEvents txtCRetApp As System.Windows.Forms.Label
    Friend WithEvents lblPRetApp As System.Windows.Forms.Label
    Friend WithEvents txtCliCo As System.Windows.Forms.Label
    ''' <summary>
    ''' TB, TBFilter and TBPayment are each paired with four dock areas (Left, Right, Top, Bottom),
    ''' which give the toolbars their docking positions around the form or panel.
    ''' </summary>
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmRetainerHistory_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmRetainerHistory_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRetainerHistory_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRetainerHistory_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRetainerHistory_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The tab control's page controls and shared-controls page are declared just above. Any
    ''' control placed on a page is a child of that page.
    ''' </summary>
    Friend WithEvents ssTabRH As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents pnlTBFilter As System.Windows.Forms.Panel
    Friend WithEvents TBFilter As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _pnlTBFilter_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlTBFilter_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlTBFilter_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlTBFilter_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHowDoI1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI3 As System.Windows.Forms.MenuItem
    Friend WithEvents btnRetInvoice As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pnlTBPayment As System.Windows.Forms.Panel
    Friend WithEvents TBPayment As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents pnlTBPayment_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _pnlTBPayment_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlTBPayment_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlTBPayment_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlTBPayment_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblClientRetPaid As System.Windows.Forms.Label
    Friend WithEvents lblProjectRetPaid As System.Windows.Forms.Label
    Friend WithEvents lblClientRetApp As System.Windows.Forms.Label
    Friend WithEvents lblProjectRetApp As System.Windows.Forms.Label
    Friend WithEvents lblProjectRetAval As System.Windows.Forms.Label
    Friend WithEvents lblClientRetAval As System.Windows.Forms.Label
    Friend WithEvents lblClientID As System.Windows.Forms.Label
    Friend WithEvents lblProjectID As System.Windows.Forms.Label
#End Region
#Region "Upgrade Support "
    ''' <summary>
    ''' Both fields are Shared, so a single value exists for the whole class rather than one per
    ''' form instance. m_InitializingDefInstance starts False.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmRetainerHistory
    Private Shared m_InitializingDefInstance As Boolean
#End Region
End Class
