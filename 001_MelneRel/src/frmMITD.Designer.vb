Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel

Partial Public Class frmMITD
    Inherits System.Windows.Forms.Form


#Region "Private Fields"
    Private fb_formIsLoading As Boolean = False
    Friend WithEvents gridTD As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand

    Private Shared m_vb6FormDefInstance As frmMITD
    Private Shared m_InitializingDefInstance As Boolean
    Private BILLABLE As System.Drawing.Color
    Private NONBILLABLE As System.Drawing.Color
    Private BILLED As System.Drawing.Color
    Private fi_datachange As Integer
    Private fi_ShiftDown As Boolean
    Private f_dsTimeEntry As System.Data.DataSet = New System.Data.DataSet()
    Private f_daTimeEntry As System.Data.OleDb.OleDbDataAdapter
    Public fs_DateFrom As String
    Public fs_DateTo As String
    Public fd_Org_NetServiceAmt As Double
    Private fd_Org_ServiceAmt As Double
    Private fd_Org_ServiceTaxAmt As Double
    Private fd_Cur_NetServiceAmt As Double
    Private fd_Cur_ServiceAmt As Double
    Private fd_Cur_ServiceTaxAmt As Double
#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        fp_SetStyle()
        InitializeComponent()
        InitializeForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlChgTE As System.Windows.Forms.Panel
    Friend WithEvents gridChgTD As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dropdownProj As Infragistics.Win.UltraWinGrid.UltraDropDown

    Friend WithEvents tbrMITD As UltraToolbarsManager

    Friend WithEvents MITDToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmMITD_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmMITD_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMITD_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMITD_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMITD_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblCurrentHrs As System.Windows.Forms.Label
    Friend WithEvents lblOrgHrs As System.Windows.Forms.Label
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentNetServiceAmt As System.Windows.Forms.Label
    Friend WithEvents lblOrgNetServiceAmt As System.Windows.Forms.Label
    Friend WithEvents _frmMITD_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMITD_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMITD_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblTEEdit As System.Windows.Forms.Label
#End Region
End Class
