' Partial form class that keeps one shared default instance, the designer-declared chart, combo,
' checkbox, label, panel and link-label controls, and a few per-instance state fields. The
' DefInstance getter builds the form lazily and caches it, and Dispose releases the component
' container before handing off to the base form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Partial Public Class frmNavBM
	Inherits System.Windows.Forms.Form
    Private Shared m_vb6FormDefInstance As frmNavBM
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmNavBM
        Get
            ' A disposed form cannot be shown again, so a closed instance is replaced here. Any
            ' later DefInstance read after the form is closed therefore returns a fresh form, not
            ' the dead one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is True only while the constructor call below runs inside this getter,
                ' and it is reset once construction returns.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmNavBM()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmNavBM)
            ' Assigning Nothing clears the cache, so the next read constructs a new form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose (Disposing True), not when
		' called from finalization. MyBase.Dispose runs in both cases.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Chart1 As Infragistics.Win.UltraWinChart.UltraChart
    Friend WithEvents cmbReportName As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbYear As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblSendtoBack As System.Windows.Forms.Label
    Friend WithEvents lblReports As System.Windows.Forms.Label
    Friend WithEvents lblEFS As System.Windows.Forms.Label
    Friend WithEvents lblProjectGroup As System.Windows.Forms.Label
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblEstimate As System.Windows.Forms.Label
    Friend WithEvents lblClientGroup As System.Windows.Forms.Label
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents lblChange As System.Windows.Forms.Label
    Friend WithEvents lblFind As System.Windows.Forms.Label
    Friend WithEvents lblDM As System.Windows.Forms.Label
    Friend WithEvents pnlBM As System.Windows.Forms.Panel
    Friend WithEvents pnlChart As System.Windows.Forms.Panel
    Friend WithEvents pnlLinks As System.Windows.Forms.Panel
    Friend WithEvents pnlTools As System.Windows.Forms.Panel
    Friend WithEvents pnlReports As System.Windows.Forms.Panel
    Friend WithEvents lnkRpt9 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt8 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt7 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt1 As System.Windows.Forms.LinkLabel
#End Region

	Dim fb_GlowOn As Boolean
    Private _StartXY As System.Drawing.Point
	Private _MouseDown As Boolean
    Dim fb_FormLoading As Boolean
    ''' <summary>
    ''' Instance field initializers run after MyBase.New and before InitializeComponent. The path is
    ''' therefore built from mdlGDecl.AppPath once per constructed form, joined with a forward
    ''' slash.
    ''' </summary>
    Dim fs_LoadPath As String = mdlGDecl.AppPath & "/Misc/Navigator"

End Class
