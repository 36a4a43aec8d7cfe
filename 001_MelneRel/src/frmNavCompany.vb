' Declares a navigator form's labels, image panels, tree, chart and link-label controls, plus a
' few state fields for a glow effect, mouse dragging and loading. A shared default instance is
' created on first use and again whenever the stored one has been disposed, so callers reach one
' live form through DefInstance. The constructor builds the controls, and Dispose releases the
' designer's component container before the base form.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports Infragistics.Win.UltraWinTree
Imports System.Drawing

Partial Public Class frmNavCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing store for DefInstance; it stays set after the form closes, so DefInstance checks
    ''' IsDisposed before reusing it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmNavCompany
    Friend WithEvents chkViewbyProject As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' True only between the start and end of the New call inside the DefInstance getter.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents ImgEmployee As System.Windows.Forms.Panel
    Friend WithEvents lblPayment As System.Windows.Forms.Label
    Friend WithEvents lblIR As System.Windows.Forms.Label
    Friend WithEvents lblEC As System.Windows.Forms.Label
    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents ImgCompany As System.Windows.Forms.Panel
    Friend WithEvents ImgPayment As System.Windows.Forms.Panel
    Friend WithEvents ImgIR As System.Windows.Forms.Panel
    Friend WithEvents ImgEC As System.Windows.Forms.Panel
    Friend WithEvents ImgAC As System.Windows.Forms.Panel
    Friend WithEvents ImgVendor As System.Windows.Forms.Panel
    Friend WithEvents IMgProject As System.Windows.Forms.Panel
    Friend WithEvents imgClient As System.Windows.Forms.Panel
    Friend WithEvents lblTutorial As System.Windows.Forms.Label
    Friend WithEvents lblRestore As System.Windows.Forms.Label
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents ImgTutorial As System.Windows.Forms.Panel
    Friend WithEvents IMgRestore As System.Windows.Forms.Panel
    Friend WithEvents ImgBackup As System.Windows.Forms.Panel
    Friend WithEvents TN1 As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents Chart1 As Infragistics.Win.UltraWinChart.UltraChart
    Friend WithEvents lnklblRpt5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnklblRpt4 As System.Windows.Forms.LinkLabel

    ' vars for pseudo glow
    Private fb_GlowOn As Boolean
    Private _StartXY As Point
    Private _MouseDown As Boolean
    Private fb_FormLoading As Boolean
    ''' <summary>
    ''' Field initializers run when each instance is constructed, so AppPath is read then, not when
    ''' a load happens.
    ''' </summary>
    Private fs_LoadPath As String = AppPath & "/Misc/Navigator"

    Public Shared Property DefInstance() As frmNavCompany
        Get
            ' Either condition triggers a new form, so a closed and disposed form is never handed
            ' back.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmNavCompany
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the getter's return value.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmNavCompany)
            ' Setting Nothing, or a form that is later disposed, makes the next Get build a fresh
            ' form.
            m_vb6FormDefInstance = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on explicit disposal, not during finalization.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
