' A Windows Forms window for company details, built from standard and Infragistics masked-edit
' controls, with two OLE DB data adapters, two command builders and one DataSet held as form
' state. The constructor shows a wait cursor, builds the controls and then runs further setup.
' Dispose releases the designer component container before the base form. Shared fields hold one
' default instance and read/update flags for every frmCompany.
Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    Private fi_updateclick As Integer
    Private dAdapterCo As System.Data.OleDb.OleDbDataAdapter
    Private dAdapterLic As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' An OleDbCommandBuilder derives insert, update and delete commands from the select command of
    ''' the adapter it is attached to.
    ''' </summary>
    Private cmdBldr As System.Data.OleDb.OleDbCommandBuilder
    Private cmdBldrLic As System.Data.OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Created by a field initializer, so it exists before the constructor body and
    ''' subInitializeForm run.
    ''' </summary>
    Private dsCompany As New DataSet
    Private dRowNew As DataRow

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtMessageOnInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Private fb_UserChangedCoName As Boolean

    Public Sub New()
        MyBase.New()

        ' Set first so the wait cursor shows while the controls are built and the form is set up.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        InitializeComponent()
        ' Runs after InitializeComponent, so every designer control already exists when it runs.
        subInitializeForm()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose call; components is Nothing
        ' when the designer added none.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called in every case so the base form frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CompanyToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther2 As System.Windows.Forms.TextBox
    Friend WithEvents lblOther2 As System.Windows.Forms.Label
    Friend WithEvents lblOther1 As System.Windows.Forms.Label
    Friend WithEvents txtCoState As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents mskCoPhone As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents txtCoAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtCoAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCoEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCoURL As System.Windows.Forms.TextBox
    Friend WithEvents txtCoCity As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents mskCoFax As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents mskCoTaxID As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents mskCoEmployerID As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents lblEmployerID As System.Windows.Forms.Label
    Friend WithEvents txtCoZip As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtCoCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents txtOther3 As System.Windows.Forms.TextBox
    Friend WithEvents lblOther3 As System.Windows.Forms.Label
    Friend WithEvents lblOther4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Shared, so one value serves all frmCompany instances; m_InitializingDefInstance starts
    ''' False.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmCompany
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Both flags start True, and being Shared, a change made through one form affects every
    ''' instance.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True
    Private Shared fbAllowUpdate As Boolean = True
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to this table's events; assigning a new table moves
    ''' those handlers to it.
    ''' </summary>
    Private WithEvents f_dTable As DataTable
End Class
