' Declares the state and lifetime handling of a Windows Forms form that reviews billing rows
' before invoicing. The constructor shows a wait cursor, builds the designer controls and then
' runs the form's own setup routine. Most fields are parallel arrays that hold one value per grid
' row, plus a separate set for bill-schedule entries and for printing. OleDb adapter and commands,
' a DataSet and a DataTable are kept at form level so every method of the partial class shares one
' set of data objects. Option Strict Off allows late binding and implicit narrowing conversions,
' which the String-typed amount arrays depend on when used in arithmetic.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient


Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Construction order matters: MyBase.New, then the field initializers, then the statements
    ''' below.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' The wait cursor is set first so that it is shown while the designer controls and the
        ' form setup are built.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs only after InitializeComponent, so every control the designer creates already
        ' exists when this setup code touches it.
        Call subInitiliazeForm()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (Disposing = True); on the
        ' finalizer path they are left alone, but the base class is always called.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region
#Region "Upgrade Support "
    ''' <summary>
    ''' Shared, so there is one default instance and one initializing flag for the whole class, not
    ''' one per open form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmBillRev
    Private Shared m_InitializingDefInstance As Boolean
    Friend WithEvents dropdownProj As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents tbrBR As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents toolTipBR As System.Windows.Forms.ToolTip
    Friend WithEvents Panel2 As System.Windows.Forms.GroupBox
	Friend WithEvents cboCG2 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cboEG As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cboEG2 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cboPG As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cboPG2 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cboCG As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents dateTo As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dateFrom As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
	Friend WithEvents lblFrom As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents lblEmpProj As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region

	Private fbIsLoading As Boolean

    ''' <summary>
    ''' Short caps the row count at 32767.
    ''' </summary>
    Private fi_Rows As Short
    'VB6Grid Rows
    Private fs_Grp() As String
    Private fs_ProjID() As String
    Private fs_Description() As String
    Private fs_ConType() As String
    Private fs_ConAmt() As String
    Private fs_InvNum() As String
    Private fs_DueDate() As String
    Private fs_VenServiceAmt() As String
    Private fs_VenServiceTaxAmt() As String
    Private fs_VenExpAmt() As String
    Private fs_VenExpTaxAmt() As String
    Private fs_HasRules() As String
    Friend fs_WUD() As String
	Private fs_ClientRetAvail() As String
	Private fs_ClientRetApplied() As String
    Private fs_ActualServiceAmt() As String  'SBA - where there is bill sched applied. to get the exact amount applied 
    'VB6Grid Rows
    Private fs_PONum() As String
    Private fs_Memo2() As String
    Private fs_TermID() As String
    Private fs_CurID() As String
    Private fs_AmtBilled() As String
    Private fs_AmtPaid() As String
    Private fs_AmtOwed() As String
    Private fs_Hrs() As String
    Private fs_AmtBillable() As String
    Private fs_Exp() As String
    Private fs_Retainer() As String
    Private fs_Discount() As String
    Friend fs_AmtNextDue() As String
    Private fs_Bill() As String
    Private fs_Joint() As String
    Private fs_ClientID() As String
    Private fs_ProjMgr() As String
    Private fs_Row() As String
    Private fs_BillSched() As String
    ''' <summary>
    ''' Bill-schedule row keys are held as Guid values, unlike the String arrays around them.
    ''' </summary>
    Private fs_BSDCounter() As System.Guid
    Private fi_BSDInclExp() As Short
    Private fi_BSDInclExtra() As Short
    Private fs_Memo() As String
    'Added on Jan2010
    Friend fs_ServiceAmt() As String
    Private fs_ExpAmt() As String
   'Added on Jan2010
    Friend fs_ServiceTaxAmt() As String
    Private fs_ExpTaxAmt() As String

    ''' <summary>
    ''' One Boolean per row, so, unlike the other row arrays, its values need no text conversion.
    ''' </summary>
    Private fs_ProjJointFlag() As Boolean
    Private fs_InvDate() As String
    Private fs_CliConID() As String

    ''' <summary>
    ''' A separate parallel set for bill-schedule entries; fi_BillSchedCount counts them
    ''' independently of fi_Rows.
    ''' </summary>
    Private fi_BillSchedCount As Short
    Private fs_BillSchedProjects() As String
    Private fs_bsRetainer() As String
    Private fs_BillSchedAmount() As String
    Private fs_BSDCounterReal() As System.Guid
    Private fs_BSDNotes() As String

    Private fs_TotalLabour() As String
    Private fs_TotalExpense() As String

    Private fs_ServiceAmtBilledtoDate() As String
    Private fs_ServiceTaxAmtBilledtoDate() As String
    Friend fs_ExtraAmount() As String
    Private fs_ExtraAmountBilledToDate() As String

    Private fs_MSTBilledToDate() As String
    Private fs_METBilledToDate() As String

    Private fs_ExpTaxAmtBilledToDate() As String
    Private fs_ExpAmtBilledtoDate() As String
    Friend fs_USEDWUD() As String
	Private fi_LastRow As Short
    Private fs_InvoiceNum As String
	Private fs_GroupID() As String
    Private fs_GroupInv() As String
    
	Private fi_GroupCount As Short
	Private fs_GroupCLient() As String
	Private fs_GotFocusText As String
	Private fs_RetApply() As String
	Private fs_RetPaid() As String
    Private fs_RetAvail() As String ''BMS2008
	Private fs_MainServiceTax() As String
	Private fs_MainExpenseTax() As String
	Friend fs_MainServiceTaxAmt() As String
	Private fs_MainExpenseTaxAmt() As String
	'UPGRADE_NOTE: Global variable gs_PercentComplete was upgraded to fs_PercentComplete. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Private fs_PercentComplete() As String

	''' <summary>
	''' Print arrays go with fi_PrintCount, so one index gives the invoice number, contract type and
	''' transaction Guid of the same printed item.
	''' </summary>
	Private fs_PrintInvoiceNum() As String
	Private fs_PrintContractType() As String
	Private fi_PrintCount As Short
    Private fl_PrintTransactionID() As System.Guid
    ''' <summary>
    ''' Declared with upper bound 4, each of these four arrays has five slots (indices 0 through 4)
    ''' and a fixed size, so one index is valid in all of them.
    ''' </summary>
    Private fs_Select(4) As String
    Private fs_Where(4) As String
    Private fs_Orderby(4) As String
    Private fs_From(4) As String

	Private fb_PercentageChanged As Boolean
	Private fb_validProcess As Boolean
	Private fi_SortinProgress As Short
	Private fi_SortOrder As Short
	Private fi_LastSortCol As Short

    '***************************************************************************************

    Public IsOutsideUpdate As Boolean = False
    ''' <summary>
    ''' WithEvents lets handlers in the partial class attach to the adapter and its select, insert,
    ''' update and delete commands through Handles clauses.
    ''' </summary>
    Friend WithEvents f_daTransaction As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents f_cmdTranSel As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_cmdTranIns As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_cmdTranUpd As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_cmdTranDel As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' Created by field initializers, which run before InitializeComponent, so these objects are
    ''' never Nothing when the constructor's setup code runs.
    ''' </summary>
    Private f_dsTransaction As New DataSet
    Friend WithEvents f_BillSchedUpdCmd As OleDb.OleDbCommand
    Private f_dtBillingReview As New DataTable("f_dtBillingReview")
    Private fb_DraftInvoice As Boolean = False
    ''' <summary>
    ''' Despite its prefix this is a Boolean, and it starts True.
    ''' </summary>
    Private fi_AskUser As Boolean = True 'to ask the user while going back to prev screen after draft invoice
    Private fb_TEDetailsClicked As Boolean = False
    Private fb_ELDetailsClicked As Boolean = False
    Private strBeforechgG As String
    Private strBeforechgInvNum As String
    ''' <summary>
    ''' Holds a Decimal, not a String, despite its prefix.
    ''' </summary>
    Private strBeforechgMinBill As Decimal

    Private strTempInvNum As String
    Private strInvNumFromChg As String

    Private blnConAmtIncTax As Boolean = True
    Private blnFromChg As Boolean = False
    Private blnUsePercent As Boolean
    Private blnIsLoading As Boolean
    Private blnFirstRefresh As Boolean = True
    Private f_dtLastRefreshed As DateTime
    Private drtemp As System.Data.DataRow
    Private decMSTCeil As Decimal
    Private decMETCeil As Decimal
    Private fs_UnApprovedTE As String
    Private fs_UnApprovedEL As String
    Private fb_DeleteJournalEntries As Boolean = False
    Private fb_SkipEmployeeControl As Boolean = True

#Region "Form Level Variables"
    ''' <summary>
    ''' Shared, so it is set to False once for the class and one form instance changing it changes
    ''' it for every other instance.
    ''' </summary>
    Private Shared _NoRecords As Boolean = False

    '********************************************************************'
#End Region

End Class
