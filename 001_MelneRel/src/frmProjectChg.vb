' Declares the state of a Windows Forms dialog: an OleDb data adapter with separate select and
' update commands, a DataSet, a status string, a refresh timestamp, and a set of check boxes,
' combo boxes and a tab control. The constructor builds the designer controls, then runs
' subInitializeForm under a wait cursor. Dispose releases the designer component container before
' the base form's own cleanup.
Imports MelneRel.BQClients


Imports System
Imports System.DBNull
Imports System.Data.OleDb
Imports System.Data
Imports System.Windows.forms
Imports Infragistics.Win.UltraWinGrid
Imports BQQBClient90
Imports Infragistics.Win.UltraWinTabControl
Imports System.Web

Partial Public Class frmProjectChg
    Inherits System.Windows.Forms.Form


#Region "DECLARATIONS..."
    ''' <summary>
    ''' WithEvents lets handlers attach to the adapter and its commands through Handles clauses.
    ''' </summary>
    Friend WithEvents f_daProject As System.Data.OleDb.OleDbDataAdapter

    Friend WithEvents objProjSelCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents objProjUpdCmd As System.Data.OleDb.OleDbCommand


    ''' <summary>
    ''' Created by its field initializer, which runs before the constructor body, so the DataSet is
    ''' never Nothing when subInitializeForm runs.
    ''' </summary>
    Private f_dsProject As New DataSet
    Private f_strStatus As String
    Friend WithEvents cboCurrency As Infragistics.Win.UltraWinGrid.UltraCombo

    Friend WithEvents cboTerms As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkCurrency As System.Windows.Forms.CheckBox
    Friend WithEvents chkTerm As System.Windows.Forms.CheckBox
    Friend WithEvents TBProjChange As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl

    Private dtLastRefreshed As Date
    ''' <summary>
    ''' Shared fields belong to the class rather than to one form, so every instance reads and
    ''' writes the same values.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmProjectChg
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Starts False, and because it is Shared, one value covers every instance of the form.
    ''' </summary>
    Public Shared IsLoaded As Boolean = False

    ''' <summary>
    ''' fb_SkipValidation starts False by the language default, while fb_SkipEmployeeControl below
    ''' starts True.
    ''' </summary>
    Private fb_SkipValidation As Boolean
    Private fb_SkipEmployeeControl As Boolean = True
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' InitializeComponent must run first so the controls declared here exist before
        ' subInitializeForm is called. The wait cursor covers only that initialisation step.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        subInitializeForm()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose. The Nothing check covers a form
        ' whose designer created no component container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can bind to these controls.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkContAmt As System.Windows.Forms.CheckBox
    Friend WithEvents chkConType As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkFeeSchd As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpFeeSchd As System.Windows.Forms.CheckBox
    Friend WithEvents chkBudID As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipTE As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipEL As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockContAmt As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseActRates As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseBudEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkBudAct As System.Windows.Forms.CheckBox
    Friend WithEvents chkBudExp As System.Windows.Forms.CheckBox
    Friend WithEvents chkJointInv As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoiceEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkMST As System.Windows.Forms.CheckBox
    Friend WithEvents chkMET As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecrrAmt As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecrrFreq As System.Windows.Forms.CheckBox
    Friend WithEvents chkExstPerComp As System.Windows.Forms.CheckBox
    Friend WithEvents chkClientId As System.Windows.Forms.CheckBox

End Class
