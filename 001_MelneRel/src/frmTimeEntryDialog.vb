' Declares the controls, preset settings and teardown for a Windows Forms dialog whose class is
' split across partial files. The constructor builds the controls through InitializeComponent, and
' Dispose frees the component container before handing off to the base form. Public fields carry
' starting values that any holder of the instance can read or change.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class frmTimeEntryDialog
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispose releases this container only when it is not Nothing, so a form whose container was
    ''' never assigned still disposes without error.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ttTCDialog As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPasteTEs As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmdPasteOK As System.Windows.Forms.Button
    Friend WithEvents cmdPasteCancel As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents txtIncrDay As System.Windows.Forms.TextBox
    Public WithEvents cmbPasteProjID As Infragistics.Win.UltraWinGrid.UltraCombo
    Public WithEvents cmbPasteEmpID As Infragistics.Win.UltraWinGrid.UltraCombo
    Public WithEvents chkPasteProjID As System.Windows.Forms.CheckBox
    Public WithEvents chkPasteEmpID As System.Windows.Forms.CheckBox
    Public WithEvents calPasteDate As System.Windows.Forms.DateTimePicker
    Public WithEvents chkPasteDate As System.Windows.Forms.CheckBox
    Public WithEvents chkIncrTE As System.Windows.Forms.CheckBox
    Public WithEvents txtDecr As System.Windows.Forms.TextBox
    Public WithEvents chkDecr As System.Windows.Forms.CheckBox
    Friend WithEvents cmdChCancel As System.Windows.Forms.Button
    Friend WithEvents cmdChOK As System.Windows.Forms.Button
    Friend WithEvents chkSetPost As System.Windows.Forms.CheckBox
    Friend WithEvents txtCostRate As System.Windows.Forms.TextBox
    Private WithEvents _Panel7_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _Panel7_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _Panel7_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _Panel7_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents txtMemo As System.Windows.Forms.RichTextBox

	''' <summary>
	''' Fields declared with Dim are private to the class; together the font name, size and style
	''' describe a 10-point regular Arial font.
	''' </summary>
	Dim OKClick As Boolean = False
	Private m_DialogType As String
	Private m_CalledFrom As String
	Dim ls_fontName As String = "Arial"
	Dim li_fontsize As Short = 10
	Dim fntStyle As Drawing.FontStyle = FontStyle.Regular
    Dim fb_IsLoading As Boolean = True
    ''' <summary>
    ''' fi_TEDateLimit has no initializer, so it starts at 0, while the other two public limits
    ''' start at 365 and True.
    ''' </summary>
    Public fi_TEDateLimit As Integer
    Public fi_TEDateFutureDays As Short = 365
    Public fbAllowBeyondSysTime As Boolean = True

    ''' <summary>
    ''' Every WithEvents control field starts as Nothing, so InitializeComponent runs here before
    ''' anything else can reach those controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The container is released only when disposing is True, meaning an explicit Dispose call;
    ''' MyBase.Dispose runs in both cases so the base form always finishes its own cleanup.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
