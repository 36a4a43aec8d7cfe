' Windows Form class built on Infragistics grid and combo controls. It holds the constructor, the
' disposal override, the control declarations and the form's working state. The constructor runs
' designer setup first, then fp_InitializeForm, and only then sets blnIsLoaded. Code that reads
' that flag therefore sees False for the whole initialization. Most state is kept in form-level
' fields (parallel string arrays, query fragments, ADO.NET adapters and tables), so the methods
' that use them share this one instance's data.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports System.Data.OleDb
Imports C1.Win.C1Spell
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports MelneRel.SharedFunctions


Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' VB field initializers such as f_dsCombos and the adapters run right after MyBase.New, so
	''' they already exist when fp_InitializeForm is called below.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		' This call must follow InitializeComponent, because the controls it may touch are only
		' created there.
		Call fp_InitializeForm()
		' blnIsLoaded becomes True only here, after initialization has finished.
		blnIsLoaded = True

	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Owned components are disposed only on an explicit dispose, not from finalization; the
		' base call runs in both cases.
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
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lblPN As System.Windows.Forms.Label
    Friend WithEvents cmbClient As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents lblProjName As System.Windows.Forms.Label
    Friend WithEvents cmbPay As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents chkRetainer As System.Windows.Forms.CheckBox
	Friend WithEvents chkHidePaidInv As System.Windows.Forms.CheckBox
	Friend WithEvents datePay As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbMethod As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents lblNetBal As System.Windows.Forms.Label
	Friend WithEvents lblRemainder As System.Windows.Forms.Label
	Friend WithEvents label12 As System.Windows.Forms.Label
	Friend WithEvents lblMskAmt As System.Windows.Forms.Label
    Friend WithEvents gridP As Infragistics.Win.UltraWinGrid.UltraGrid
	Friend WithEvents Label8 As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' These are Public, so code outside the form can set them on an instance.
    ''' </summary>
    Public bFromIR As Boolean = False
    Public szProjectID As String = ""
    ''' <summary>
    ''' Shared fields hold a single value for the whole class, not one per form instance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmPayment
    Private Shared m_InitializingDefInstance As Boolean
    Private blnNoActiveClient As Boolean = False
    Private blnIsLoaded As Boolean
    ''' <summary>
    ''' These arrays are declared without bounds, so each is Nothing until it is sized with ReDim.
    ''' </summary>
    Private fs_ProjectID() As String
    Private fs_InvNum() As String
    Private fs_Date() As String
    Private fs_BillAmt() As String
    Private fs_Disc() As String
    Private fs_RetApplied() As String
    Private fs_NetBillAmt() As String
    Private fs_Credit() As String
    Private fs_Writeoff() As String
    Private fs_Paid() As String
    Private fs_Bal() As String
    Private fs_AmtApplied() As String
    Private fs_LateFeeCalc() As String
    Private fs_LateFeeRecd() As String
    Private fs_ApplyTo() As String
    Private fs_Foreign() As String
    Private fs_CurMult() As String
    Private fs_CurFormat() As String
    'the three current or last-loaded currency company symbols
    Private fl_CurrencySymbol As String
    ''' <summary>
    ''' The decimal and separator symbols are stored alongside fl_CurrencySymbol and are replaced
    ''' together with it.
    ''' </summary>
    Private fl_DecimalSymbol As String
    Private fl_SeperatorSymbol As String
    Private fs_ProjectIRateDays() As String
    Private fs_ProjectIRate() As String
    Private fs_Row() As String
    ''' <summary>
    ''' Short limits these counters to the range -32768 to 32767.
    ''' </summary>
    Private fi_TotRows As Short
    Private fi_AddNew As Short
    Private fdbl_NetBal As Double
    Public fs_GotFocus As String
    Private fs_LastProjID As String
    Private fi_ShiftDown As Short
    Private fi_ColSortedBy As Short
    Private fs_LastSortedBy As String
    Private fi_ClientChange As Short

    ''' <summary>
    ''' An upper bound of 4 gives each array five slots, indexed 0 to 4.
    ''' </summary>
    Private fs_Select(4) As String
    Private fs_Where(4) As String
    Private fs_Orderby(4) As String
    Private fs_From(4) As String

    ''' <summary>
    ''' These mirror the four arrays above, with the same five-slot shape.
    ''' </summary>
    Private fs_SelectVoid(4) As String
    Private fs_WhereVoid(4) As String
    Private fs_OrderbyVoid(4) As String
    Private fs_FromVoid(4) As String

    Private fi_SortinProgress As Short
    Private fi_SortOrder As Short
    Private fi_LastSortCol As Short
    Private ls_ProjID As String
    Private ls_InvNum As String
    Private ls_Client As String
    Private ldb_overPayment As Double
    Private fb_deleteRetPay As Boolean = False
    Private _dialogResult As DialogResult
    Private f_dsCombos As New DataSet
    Private f_daClient As New OleDbDataAdapter
    Private f_daProject As New OleDbDataAdapter
    Private f_daPayment As New OleDbDataAdapter
    Private f_PayComboTable As New DataTable
    Private f_ObjCmd As New OleDbCommand
    Private f_PaymenTable As New DataTable
    ''' <summary>
    ''' These Boolean flags start as True for every new instance.
    ''' </summary>
    Private fbUpdate As Boolean = True
    Private fbDelete As Boolean = True
    Private fbNew As Boolean = True
    Private fbPay As Boolean = True
    Private fbPrint As Boolean = True

    Private foundRows() As DataRow
    ''' <summary>
    ''' Despite the fi_ prefix, these are Double values that start at zero.
    ''' </summary>
    Private fi_CurrentPRA As Double = 0.0#
    Private fi_CurrentCRA As Double = 0.0#

    Private fb_SelfOnly As Boolean
    Private fb_DeleteJournalEntries As Boolean = False
    Private fb_SkipEmployeeControl As Boolean = True
    Private fs_VendorBillIDList As String
    ''' <summary>
    ''' Because this is Shared, one form instance changing it changes what every other instance
    ''' reads.
    ''' </summary>
    Private Shared _NoRecords As Boolean = False

End Class
