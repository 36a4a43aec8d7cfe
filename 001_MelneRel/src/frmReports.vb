' Holds the state of a Windows Forms report screen: an OLE DB data set, an adapter with select,
' insert, update and delete commands, three data tables, some working fields and two fixed lists
' of field captions. The constructor shows a wait cursor, builds the controls with
' InitializeComponent, runs subInitializeForm and then restores the default cursor, so both setup
' calls finish before the form is shown. Dispose releases the designer's component container
' before the base form is disposed.
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    Dim dSet As New DataSet
    Dim dAdapter As OleDb.OleDbDataAdapter
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Dim fs_GotFocusText As String
    Dim rsData4 As DataTable
    Dim rsData5 As DataTable
    Dim rsData6 As DataTable
    Dim fs_ReportWanted As String
    Dim fs_SaveType As String
    Dim RC, PJ As Short
    ''' <summary>
    ''' Shared, so one value serves every instance of the form; it starts as True.
    ''' </summary>
    Shared fbAllowRead As Boolean = True
    ''' <summary>
    ''' Shared fields keep a single form instance and an initializing flag for the whole class, not
    ''' one per form object.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmReports
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Captions of the fields that are not dates: IDs, groups, flags, statuses and similar values.
    ''' </summary>
    Dim lArrayFields2 As String() = New String() {"Activity ID", "Activity Billable", "Activity Group", "Budget ID", "Client ID", "Client Zip Code", "Client Group", "Employee ID", "Employee Department", "Employee Title", "Employee Group", "Expense ID", "Expense Group", "Exp Log Billable", "Exp Log Billed", "Exp Log Employee ID", "Exp Log Expense ID", "Exp Log Flag 1", "Exp Log Flag 2", "Exp Log Flag 3", "Exp Log Posted", "Exp Log Project ID", "Fee Schedule ID", "Payment Date", "Payment ID", "Payment Client ID", "Payment Retainer", "Project ID", "Project Bill", "Project Budget ID", "Project Client ID", "Project Contract Type", "Project Fee Schedule", "Project Manager", "Project Status", "Project Group", "Time Entry Activity ID", "Time Entry Bill", "Time Entry Bill Status", "Time Entry Employee ID", "Time Entry Extra Work", "Time Entry Flag 1", "Time Entry Flag 2", "Time Entry Flag 3", "Time Entry OT", "Time Entry Project ID", "Time Entry Posted", "Transaction Inv Num", "Transaction Pay ID", "Transaction Project ID", "Parent Project ID"}
    ''' <summary>
    ''' The six date captions, kept apart from the list above.
    ''' </summary>
    Dim lArrayFields As String() = New String() {"Employee Date Hired", "Exp Log Date", "Project Start Date", "Time Entry Date", "Transaction Date", "Invoice Date"}

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' Set first so the wait cursor is visible during the whole control build and form setup
        ' below.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        subInitializeForm()

        ' Restores the normal cursor only once both setup calls have returned.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' True only when called through Dispose, not from finalization, so managed components are
        ' released only then.
        If disposing Then
            ' The container can be Nothing when the designer created no components that need it.
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is always disposed, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdSaveAs As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmbQueryName As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents optQSa As System.Windows.Forms.RadioButton
    Friend WithEvents optQSo As System.Windows.Forms.RadioButton
    Friend WithEvents chkAppend As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents dateTo2 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dateFrom2 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dateTo1 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dateFrom1 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor

#End Region

End Class
