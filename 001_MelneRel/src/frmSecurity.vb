' Declares part of a security form that holds OLE DB data access objects, datasets and tables for
' modules and rights, state flags, and a shared default instance. Callers reach one form through
' DefInstance, which builds it on demand and rebuilds it once disposed, but returns Nothing while
' the shared read flag is False. The constructor builds the controls before running fp_FormLoad,
' so that routine can rely on the designer fields being set. The rest of the file declares the
' designer controls, which the constructor's InitializeComponent call is expected to assign.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class frmSecurity
	Inherits System.Windows.Forms.Form
#Region "Variable Declaration"
       'currently adding
       Private WithEvents f_dsCommon As DataSet = New DataSet()
       ''' <summary>
       ''' The adapter, commands and dataset here are declared WithEvents, so handlers in other
       ''' parts of the partial class can attach to them with Handles clauses.
       ''' </summary>
       Private WithEvents f_daCommon As System.Data.OleDb.OleDbDataAdapter

       Friend WithEvents f_daSecurity As System.Data.OleDb.OleDbDataAdapter
       Friend WithEvents f_cmdSecuritySel As System.Data.OleDb.OleDbCommand
       Friend WithEvents f_cmdSecurityIns As System.Data.OleDb.OleDbCommand
       Friend WithEvents f_cmdSecurityUpd As System.Data.OleDb.OleDbCommand
       Friend WithEvents f_cmdSecurityDel As System.Data.OleDb.OleDbCommand

       Private WithEvents f_dsSecurity As DataSet = New DataSet()
       Private ModuleTable As System.Data.DataTable = New System.Data.DataTable("ModuleTable")
       Private RightsTable As System.Data.DataTable = New System.Data.DataTable("RightsTable")

       'Usage of variables below changed
       Private fi_AllClicked As Boolean = False
       Private fi_SelectedRowIndex As Integer
       Private fb_formLoading As Boolean = True
       Private fb_CheckChange As Boolean = False
       Private fb_AllowUpdate As Boolean = True
       Private fb_SelfOnly As Boolean = False
       Private fb_AllowReadYours As Boolean = True
       Private fb_AllowUpdateYours As Boolean = True
       Private fb_AllowDeleteYours As Boolean = True
       Private fb_AllowUpdatePassOnly As Boolean = True
       Private fb_CurrentUserSecurityChanged As Boolean
       Private f_dtLastRefreshed As Date

       Private blnIsLoading As Boolean
       Dim dvEmp As DataView
       Dim dvEG As DataView

       ''' <summary>
       ''' Backing field for DefInstance, shared by all callers, so at most one default form is held
       ''' at a time.
       ''' </summary>
       Private Shared m_vb6FormDefInstance As frmSecurity
       ''' <summary>
       ''' Set to True only while DefInstance runs the constructor, then set back to False.
       ''' </summary>
       Private Shared m_InitializingDefInstance As Boolean

#End Region

       ''' <summary>
       ''' Shared gate checked by DefInstance; while it is False, the property gives callers no
       ''' form.
       ''' </summary>
       Private Shared fbAllowRead As Boolean = True
#Region "Common functionalities"
#Region "Properties"
       Public Shared Property DefInstance() As frmSecurity
           Get
               ' Records whether this call created the form, so that only a form built just now is
               ' disposed when access is refused.
               Dim builtNow As Boolean = False
               ' A form closed and disposed earlier is replaced by a new one instead of being
               ' handed back.
               If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                   m_InitializingDefInstance = True
                   m_vb6FormDefInstance = New frmSecurity()
                   m_InitializingDefInstance = False
                   builtNow = True
               End If
               ' With fbAllowRead False, a freshly built form is disposed and Nothing is returned;
               ' an older live form is not disposed, but the field is cleared, so it is no longer
               ' returned.
               If (Not fbAllowRead) Then
                   If builtNow Then m_vb6FormDefInstance.Dispose()
                   m_vb6FormDefInstance = Nothing
                   Return m_vb6FormDefInstance
               Else
                   Return m_vb6FormDefInstance
               End If
           End Get
           Set(ByVal value As frmSecurity)
               ' Assigning Nothing makes the next Get build a new form.
               m_vb6FormDefInstance = value
           End Set
       End Property
#End Region
       Public Sub New()
           MyBase.New()
           Me.InitializeComponent()
           ' Runs after InitializeComponent, so the controls exist; blnIsLoading becomes True only
           ' after fp_FormLoad has returned.
           Me.fp_FormLoad()
           blnIsLoading = True
       End Sub

       Protected Overrides Sub Dispose(ByVal disposing As Boolean)
           ' Releases the designer's component container only on explicit disposal, not during
           ' finalization, then lets the base form free its own resources.
           If disposing AndAlso components IsNot Nothing Then
               components.Dispose()
           End If
           MyBase.Dispose(disposing)
       End Sub
#End Region

#Region "Click events"
       Friend WithEvents cmbView As Infragistics.Win.UltraWinGrid.UltraCombo
       Friend WithEvents Label3 As System.Windows.Forms.Label
#End Region

#Region "Main form related functionalities"
       Friend WithEvents lnkReportSecurity As System.Windows.Forms.LinkLabel
       Friend WithEvents lnkEmployeeControl As System.Windows.Forms.LinkLabel
       Friend WithEvents Label7 As System.Windows.Forms.Label
       Friend WithEvents lnkEmpControlOn As System.Windows.Forms.LinkLabel
#End Region

#Region "New files added"
       'Required by the Windows Form Designer
       Private components As System.ComponentModel.IContainer

       Friend WithEvents Label1 As Label
       Friend WithEvents cmbEmpId As Infragistics.Win.UltraWinGrid.UltraCombo
       Friend WithEvents GroupBox1 As GroupBox
       Friend WithEvents optApplyToEmp As RadioButton
       Friend WithEvents optApplyToGrp As RadioButton
       Friend WithEvents gridMod As Infragistics.Win.UltraWinGrid.UltraGrid
       Friend WithEvents gridDescription As Infragistics.Win.UltraWinGrid.UltraGrid
       Friend WithEvents cmbApplyEmpGrp As Infragistics.Win.UltraWinGrid.UltraCombo
       Friend WithEvents cmbApplyEmp As Infragistics.Win.UltraWinGrid.UltraCombo
       Friend WithEvents cmdSave As Button
       Friend WithEvents trvSecurity As Infragistics.Win.UltraWinTree.UltraTree
       Friend WithEvents txtPwd As TextBox
       Friend WithEvents Label4 As Label
       Friend WithEvents cmdPwd As Button
#End Region
   End Class
