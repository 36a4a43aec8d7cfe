' A Windows form whose constructor shows a wait cursor, builds the designer controls, calls
' fp_FormLoad, sets the loaded flags and then restores the default cursor. Private fields keep
' per-instance state: a dataset, an OleDb adapter with a command builder, data views, string
' arrays and Boolean flags, most with starting values set here. Disposal releases the designer
' component container before the base form.
Imports System.Data.DataRelation
Imports Infragistics.Win
Imports C1.Win.C1Spell

Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

#Region "Global variables"
    Private CURRENT_ADDNEW_COMBO As ADDNEW_DROPDOWN = ADDNEW_DROPDOWN.NONE
    Private dsEFS As New DataSet

    Private fbInAddNewMode As Boolean = False

    Private objAdapterFSE As OleDb.OleDbDataAdapter
    Private cmdBldrFSE As OleDb.OleDbCommandBuilder
    Private fsWHERE As String
    ''' <summary>
    ''' Set True only after fp_FormLoad returns, so it still reads False for the whole of that call.
    ''' </summary>
    Private fbFormLoaded As Boolean = False
    Private fbFilterSelInProgress As Boolean
    Private fsLastSchID As String = ""
    Private fiIscmbFSIDFocus As Short = 0
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True

    Private fs_EmployeeID() As String, fi_ComboChange As Short, fs_LastID As String, fi_FiltersOff As Short
    ''' <summary>
    ''' Each array is declared with upper bound 1, so it holds two elements, at indexes 0 and 1.
    ''' </summary>
    Private fs_Select(1), fs_Where(1), fs_Orderby(1), fs_From(1) As String
    Private fi_AddNewMode As Short
    Private fbSortInProgress As Boolean = False
    Private fbe_CheckDesc As Boolean = False

    Private blnIsInAddNew As Boolean = False

    Private f_dtLastRefreshed As DateTime

    Private blnIsLoading As Boolean

    Private dvEmp As DataView
    Private dvEG As DataView
    Private dvEC As DataView
    Private dvXG As DataView
    Private fbFilterInProgress As Boolean = False
    Private fb_SkipEmployeeControl As Boolean = True

    ''' <summary>
    ''' Shared fields belong to the class, so every instance of this form sees the same values.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmFeeSchedExp
    Private Shared m_InitializingDefInstance As Boolean
    Private Shared fbAllowRead As Boolean = True
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gridFSExp As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dropdownEmpGroup As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownXG As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownEC As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents gridExpEmpID As Infragistics.Win.UltraWinGrid.UltraGrid

#Region "Form Events"
    Public Sub New()
        MyBase.New()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs after InitializeComponent because the designer-declared controls are only assigned
        ' inside that call and are Nothing before it.
        fp_FormLoad()
        fbFormLoaded = True
        blnIsLoading = True

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container exists only when the designer added components, and it is released only on
        ' an explicit Dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region
End Class
