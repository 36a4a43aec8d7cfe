' Partial definition of a Windows form whose constructor builds the designer controls, applies
' user security and attaches the form to the main MDI window. Boolean fields hold per-action
' permissions and change-tracking state, a DataTable and a Double hold payment data and a total,
' and the WithEvents fields expose the toolbar, combos, grids and editors to event handlers.
Option Strict Off
Option Explicit On
Partial Public Class frmCreditMemo
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As frmCreditMemo
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Unlike the other permission flags this one is Shared, so one value is seen by every
	''' instance; all of them start True, allowing each action unless later code clears it.
	''' </summary>
	Private Shared fbAllowRead As Boolean = True
	Private fbAllowUpdate As Boolean = True
	Private fbAllowDelete As Boolean = True
	Private fbAllowPrint As Boolean = True
	Private fbAllowAddNew As Boolean = True
    Private fb_skipEmployeeControl As Boolean = True
    Private bFormInitialed As Boolean = False
	Dim fbInNewMode As Boolean = False
	Dim fbSave As Boolean = False 'saving data
	
	''' <summary>
	''' These change flags all start False, so a newly built form reports no edits.
	''' </summary>
	Private bTransDate As Boolean = False 'to keep track of changes
	Private bTxtDesc As Boolean = False 'to keep track of changes
	Private bCmbMemo As Boolean = False 'to keep track of changes
	Private bCmbRef As Boolean = False 'to keep track of changes
	Private bDataModified As Boolean = False 'to keep track of changes
	''' <summary>
	''' Created with the form and empty until code fills it.
	''' </summary>
	Private fdt_PaymentTable As New DataTable
	Private fliTotAmount As Double
	
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Security applies only when gb_SecurityOn is set; the user ID is trimmed and upper-cased
        ' first, so " supervisor " also matches and skips fp_AssignSecurity.
        If gb_SecurityOn And gs_UserID.Trim.ToUpper <> "SUPERVISOR" Then
            Try
                fp_AssignSecurity()
            Catch excp As CustomException
                ' On a CustomException the form closes and Exit Sub skips the MdiParent assignment
                ' below.
                Me.Close()
                Exit Sub
            End Try
        End If

        ' Set the MDI Container that Uses this form
        Me.MdiParent = frmMain.DefInstance

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The components container is released only on an explicit dispose and only if it exists;
        ' the base Dispose always runs.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' The toolbar manager docks into the four dock-area panels declared next.
    ''' </summary>
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmCreditMemo_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmCreditMemo_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCreditMemo_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCreditMemo_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCreditMemo_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents cmbClientID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents cmbCreditMemo As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblRefrence As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAppliedTo As System.Windows.Forms.Label
    Friend WithEvents grdAppliedTo As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmbPayDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents cmbMemo As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbRef As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents gridP As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkAutoApply As System.Windows.Forms.CheckBox
    Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Declared as a plain TextBox, so it applies no input mask of its own.
    ''' </summary>
    Friend WithEvents mskAmount As System.Windows.Forms.TextBox
End Class
