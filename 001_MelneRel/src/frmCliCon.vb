' Holds the state of a Windows Forms form that binds contact fields, masked phone and zip inputs,
' a grid and a toolbar manager to OleDb data. Two adapters, a command builder and two datasets
' carry data between a database and the form, and a CurrencyManager can track the current row of a
' bound list. Boolean flags record load, add, save and permission states, and each defaults to
' False. The constructor runs the designer's InitializeComponent before subInitializeForm, so the
' designer-built controls exist by the time that second step runs. Dispose releases the designer's
' component container before handing off to the base Form.
Partial Public Class frmCliCon
    Inherits System.Windows.Forms.Form
    Dim _Client As String
    ''' <summary>
    ''' Friend rather than Dim, so other code in the same assembly can read or set this flag
    ''' directly.
    ''' </summary>
    Friend _NoRecords As Boolean
    Dim _FireNewEvent As Boolean = False
    ''' <summary>
    ''' WithEvents lets methods attach to this adapter's events through Handles clauses; it stays
    ''' Nothing until something assigns it.
    ''' </summary>
    Private WithEvents adCliCon As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' An OleDbCommandBuilder derives insert, update and delete commands from the SelectCommand of
    ''' the adapter it is attached to.
    ''' </summary>
    Dim cbCliCon As System.Data.OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Created at declaration, so the dataset exists as soon as the form is constructed, before
    ''' either adapter fills it.
    ''' </summary>
    Dim dsCliCon As New System.Data.DataSet
    Dim adCon As System.Data.OleDb.OleDbDataAdapter
    Dim adProj As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' A second dataset, kept apart from dsCliCon, so each fill or merge touches only its own
    ''' tables.
    ''' </summary>
    Dim dsCliConProj As New System.Data.DataSet
    ''' <summary>
    ''' A Date field with no initializer starts at the default Date value until code assigns it.
    ''' </summary>
    Dim f_dtLastRefreshed As Date
    Dim strSQL As String
    ''' <summary>
    ''' A CurrencyManager keeps one position over a bound list, and controls bound through it move
    ''' together when that position changes.
    ''' </summary>
    Dim f_crmgCliCon As CurrencyManager

    Dim f_blnFormLoad As Boolean = False
    Dim f_blnAddRow As Boolean = False
    Dim f_blnSaved As Boolean = False

    Dim f_cliConID As String

    Dim blnInAddNewMode As Boolean = False
    Dim blnCanAdd As Boolean = False
    Dim blnCanSave As Boolean = False
    Friend WithEvents txtDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents txtTitle As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents _frmCliCon_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCliCon_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCliCon_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCliCon_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmbClient As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Dim blnCanDelete As Boolean = False

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent, so any control it touches has already been created.
        subInitializeForm()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only when Disposing is True, meaning Dispose was called
        ' explicitly; when it is False, only the base class cleans up.
        If Disposing Then
            ' The container can be Nothing when the designer placed no components on the form, so
            ' it is checked before use.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtExt As System.Windows.Forms.TextBox
    Friend WithEvents chkMainCon As System.Windows.Forms.CheckBox
    Friend WithEvents txtMI As System.Windows.Forms.TextBox
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtWTel As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtHTel As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtMobile As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtWFax As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtHFax As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtPager As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtZip As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents grdCliCon As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents CliConToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtCliConID As System.Windows.Forms.TextBox
    Friend WithEvents cboSalt As System.Windows.Forms.ComboBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents cboState As System.Windows.Forms.ComboBox
    Friend WithEvents tbrCliCon As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmCliCon_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents txtMemo As System.Windows.Forms.RichTextBox
    Friend WithEvents cmnuEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRedo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Shared, so one reference is held for the frmCliCon type as a whole, not one per form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmCliCon
    Private Shared m_InitializingDefInstance As Boolean
#End Region

    Dim _CallFromMain As Boolean = False
    ''' <summary>
    ''' Has no initializer and so starts as False, like the flags above that set False explicitly.
    ''' </summary>
    Dim fb_MessageDisplayed As Boolean
End Class
