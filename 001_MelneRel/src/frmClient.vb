' Holds the form-level state of a Windows Forms form whose class is declared Partial, so other
' declarations of frmClient share these fields: data sets and adapters, a currency manager, a grid
' row, permission and change flags, and font settings.
Imports QBLink90
Imports System.Data.OleDb
Imports BQQBClient90.Net
Imports System.reflection
Imports Infragistics.Win.UltraWinGrid
imports Infragistics.Win
Imports DBStuff90
Imports Sagent.Base
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinCalcManager
Imports Infragistics.Win.UltraWinTabControl
Imports MelneRel.InitialSetupWizard
Imports MelneRel.ClientWiz
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form
    Private f_dtClientFilter As DataTable
    ''' <summary>
    ''' A Dim at class level declares a Private field, and this array has no bounds, so it is
    ''' Nothing until assigned or ReDim'd.
    ''' </summary>
    Dim fs_NewProjInfo() As String
    Dim fiNewRecordEdited As Int16
    Dim blnStatuschanged As Boolean
    Dim strPreviousID As String
    Dim blnHasProject As Boolean
    Dim blnTermChanged As Boolean
    ''' <summary>
    ''' Friend lets other code in the same assembly reach this data set directly.
    ''' </summary>
    Friend dsClient As System.Data.DataSet
    Private isLoading As Boolean
    Private fb_NoClients As Boolean

    Private ClientCrcyMgr As CurrencyManager
    Dim cmbStore As String
    Private fs_FilterString As String
    Private fs_ClientIDBeforeLeave As String
    Private fi_ChkJointInvoice As Int32
    Private fi_ChkEmailInvoice As Int32
    Private fi_ChkTaxExempted As Int32
    Private fi_ComboChange As Int16
    Private fi_AddNew As Int16
    ''' <summary>
    ''' Like fs_NewProjInfo, this array is Nothing until assigned.
    ''' </summary>
    Private fs_ClientID() As String
    Private fi_FormActive As Int16
    Private fi_updateclick As Int16
    Private fs_WhereClause As String
    Private fs_lastsearch As String
    Private fi_HasProjects As Int16
    Private fbFilterSelInProgress As Boolean
    Private daClieContact As System.Data.OleDb.OleDbDataAdapter
    Private dsCliContact As System.Data.DataSet


    Private fbAllowAddNew As Boolean
    Private fbAllowUpdate As Boolean
    Private fbAllowDelete As Boolean
    Private fbAllowGroupRead As Boolean
    Private fb_AllowSendToQB As Boolean
    Private fb_RestrictAutoAdd As Boolean
    Private fb_skipEmployeeControl As Boolean
    Private blnAllowAccount As Boolean
    Private blnAllowContacts As Boolean
    Private blnCurChanged As Boolean
    Private f_blnRecurssion As Boolean
    Private f_dsCombos As DataSet
    Private f_dtLastRefreshed As Date
    Private f_strcmbProj As String
    Private f_strProjCode As String
    Private f_strProjPhase As String
    ''' <summary>
    ''' In VB.NET the trailing As String applies to every name in the list, so all four are String
    ''' fields.
    ''' </summary>
    Private f_strCliID, f_strCliCo, f_strCliSt, f_strCliCity As String
    Private f_strCliState, f_strCliZip, fv_ClientID, f_strCliMgr As String
    ''' <summary>
    ''' This grid row reference is Nothing until assigned.
    ''' </summary>
    Private rw As Infragistics.Win.UltraWinGrid.UltraGridRow
    Private f_blnHoldMainFilterEvent As Boolean
    Private fb_ControlPainted As Boolean
    Private strOther1, strOther2, strOther3, strOther4, strOther5 As String
    Private bMemoChanged As Boolean

    Dim f As frmSelectReport
#Region " Windows Form Designer generated code "
#Region " Help "
#End Region
    ''' <summary>
    ''' Shared fields keep one value for the whole class, not one per form instance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmClient
    Private Shared m_InitializingDefInstance As Boolean

#End Region

    ''' <summary>
    ''' This permission flag is Shared, unlike the per-instance fbAllow flags above, so every
    ''' instance of the form sees the same value.
    ''' </summary>
    Private Shared fbAllowRead As Boolean

    Private fb_isMouseDown As Boolean
    Private ls_fontName As String
    Private li_fontsize As Short
    Private fntStyle As System.Drawing.FontStyle

    'Required by the Windows Form Designer

End Class
