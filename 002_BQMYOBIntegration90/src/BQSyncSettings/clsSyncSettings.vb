' Declares the fields of a Windows Forms settings dialog for sending and getting synchronisation
' data: a database connection, two string grids of send and get setting values, send and get
' item-name lists with a current index for each, and a set of DataTables. Option Strict Off
' permits late binding and implicit narrowing across the class. The constructor sets the
' connection field before InitializeComponent builds the controls, and the Loading flag starts
' True.
Option Strict Off
Option Explicit On

Imports YOBCS

Namespace BQSyncSettings
Partial Public Class clsSyncSettings
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Assigned in the constructor from BQMYOBMain.cnGlobal, so this form refers to that same
    ''' connection object rather than opening its own.
    ''' </summary>
    Dim BQConn As System.Data.OleDb.OleDbConnection
    Public BQDBName As String
    ' This array will hold all the settings values used by
    ' the modules that execute the export/syncronization
    Dim fs_SendValues(10, 18), fs_GetValues(10, 14) As String   '1 additional row also 8/9/2003
    Dim fi_CurrentSendItem As Short = 0
    Dim fi_CurrentGetItem As Short = 0
    ''' <summary>
    ''' Each item list holds ten names, indices 0 through 9, one fewer than the eleven rows of the
    ''' value grids.
    ''' </summary>
    Dim fs_SendItemList(9) As String
    Dim fs_GetItemList(9) As String
    ''' <summary>
    ''' These DataTables are only declared here, so each is Nothing until code elsewhere assigns it.
    ''' </summary>
    Dim dtActivity, dtAG As System.Data.DataTable
    Dim dtExpense, dtExpG, dtExpInc As System.Data.DataTable
    Dim dtEmp, dtEmpG As System.Data.DataTable
    Dim dtVendor As System.Data.DataTable
    Dim dtClient, dtCG As System.Data.DataTable
    Dim dtProject, dtPG As System.Data.DataTable
    Dim dtAccounts As System.Data.DataTable
    'Used to set flag while loading form to prevent running events
    Dim Loading As Boolean = True

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' BQConn is set ahead of InitializeComponent, so the field is already assigned while the
    ''' designer code creates the controls.
    ''' </summary>
    Public Sub New(ByRef cnConn As System.Data.OleDb.OleDbConnection)
        MyBase.New()
        BQConn = BQMYOBMain.cnGlobal
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        
        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only a disposing call releases the components container; when disposing is False, it
        ' goes straight to the base Dispose.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents lstGetItems As System.Windows.Forms.ListBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents lblLastSyncGet As System.Windows.Forms.Label
	Friend WithEvents GrpG2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The G2 choices use Infragistics UltraCombo drop-downs, which list grid rows, instead of
    ''' standard ComboBoxes.
    ''' </summary>
    Friend WithEvents cmbG2b As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbG2a As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents optg2b As System.Windows.Forms.RadioButton
	Friend WithEvents optG2a As System.Windows.Forms.RadioButton
	Friend WithEvents GrpG1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents optG1b As System.Windows.Forms.RadioButton
	Friend WithEvents optG1a As System.Windows.Forms.RadioButton
	Friend WithEvents chkDoNotGet As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
	Friend WithEvents optAlwaysGet As System.Windows.Forms.RadioButton
	Friend WithEvents optNeverGet As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents lstSendItems As System.Windows.Forms.ListBox
	Friend WithEvents chkDoNotSend As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbInAcct As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbODBCDriver As System.Windows.Forms.ComboBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkZeroJointInv As System.Windows.Forms.CheckBox
#End Region

End Class
End Namespace
