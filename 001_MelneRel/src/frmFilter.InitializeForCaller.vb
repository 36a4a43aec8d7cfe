' Builds a filter form whose tabs fit the form that opened it. The constructor initializes the
' designer controls, sets up the tabs, fills the grids and contract status, then keeps only the
' tab for the calling form, adds a label to the title and picks a help ID. It then gets the
' filters and creates one empty layout stream per grid.
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinCalcManager
Imports BQClientWiz90.Classes
Imports BQProjectWiz90.Classes
Imports BQEmployeeWiz90.Classes
Imports BQCompanyWiz90.Classes
Imports BQVendor.Classes
Partial Public Class frmFilter

    Inherits System.Windows.Forms.Form

    Friend fb_SkipEmployeeControl As Boolean = True
    ''' <summary>
    ''' InitializeComponent must run before FP_FormLoad, which uses MainUltraTabControl; the refresh
    ''' time is stamped only after loading finishes.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        FP_FormLoad()
        _DateTimeLastRefreshed = Now()

    End Sub
#Region "MemoryStreams Declaration"

#End Region

#Region "Properties"

    Private _DataSet As New Data.DataSet

    Private _blnFormLoadComplete As Boolean = False

    ''' <summary>
    ''' Read from the global once per instance; VB runs field initializers before the constructor
    ''' body, so gstrCallerFormName must be set before New is called.
    ''' </summary>
    Private _strCallerForm As String = gstrCallerFormName

#End Region

#Region "Form Level Functions"

    Private Sub FP_FormLoad()

        gp_SetTabs(MainUltraTabControl)
        lp_FillGrids()
        lp_FillStatusContract()


        ' For example, "frmEmp" hides the Vendor, ClientDoc and Project tabs, leaving Emp; any
        ' unmatched name hides nothing and leaves the title and help ID unchanged.
        Select Case _strCallerForm

            Case "frmVendor"

                MainUltraTabControl.Tabs("Emp").Visible = False
                MainUltraTabControl.Tabs("ClientDoc").Visible = False
                MainUltraTabControl.Tabs("Project").Visible = False
                Me.Text = Me.Text & " - " & gs_Vendor_CusLabels(0)
                _strFilterHelpID = 477

            Case "frmEmp"

                MainUltraTabControl.Tabs("Vendor").Visible = False
                MainUltraTabControl.Tabs("ClientDoc").Visible = False
                MainUltraTabControl.Tabs("Project").Visible = False
                Me.Text = Me.Text & " - " & gs_Employee_CusLabels(0)
                _strFilterHelpID = 431

            Case "frmClient", "frmDocManagement"

                MainUltraTabControl.Tabs("Vendor").Visible = False
                MainUltraTabControl.Tabs("Emp").Visible = False
                MainUltraTabControl.Tabs("Project").Visible = False
                ' Only "frmClient" or "frmDocManagement" reach here, so Contains separates them as
                ' an exact test would.
                If _strCallerForm.Contains("frmClient") Then
                    Me.Text = Me.Text & " - " & gs_Client_CusLabels(0)
                Else
                    Text = Text & " - Document Management"
                End If
                _strFilterHelpID = 439

            Case "frmProject"

                MainUltraTabControl.Tabs("Vendor").Visible = False
                MainUltraTabControl.Tabs("Emp").Visible = False
                MainUltraTabControl.Tabs("ClientDoc").Visible = False

                Me.Text = Me.Text & " - " & gs_Project_CusLabels(0)
                _strFilterHelpID = 455

        End Select

        LP_GetFilters()

        ' These empty streams are created after LP_GetFilters returns.
        oldLayoutStreamClientUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamManagerUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamEmployeeUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamEmployeeGroupUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamVendorUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamVendorGroupUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamProjectUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamClientGroupUltraGrid = New System.IO.MemoryStream()

        oldLayoutStreamProjectGroupUltraGrid = New System.IO.MemoryStream()
    End Sub

#End Region

End Class
