' Sets up the settings form: DefInstance supplies a shared default instance that is built on
' demand and returned only when fbAllowRead is True. fp_FormLoad runs tooltip and security setup
' first and closes the form if either raises CustomException. It then fills the lists, fonts and
' grids, restores the saved position, sets the controls for the data provider and shows the last
' invoice and project numbers. fp_AddItems must run before the first row of gridForms is selected,
' because it binds the rows that selection uses.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Shared Property DefInstance() As frmSettings
        Get
            ' builtNow records whether this call created the form, so the denial branch disposes
            ' only a form made here and not one stored through the setter or an earlier read.
            Dim builtNow As Boolean = False
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' m_InitializingDefInstance is True only while the constructor runs.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmSettings
                m_InitializingDefInstance = False
                builtNow = True
            End If
            ' Unless fbAllowRead is True, the getter disposes the form it has just built, drops
            ' the instance it holds and returns Nothing, so callers must check for Nothing.
            If Not fbAllowRead Then
                If builtNow Then m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
                Return m_vb6FormDefInstance
            Else
                Return m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal value As frmSettings)
            ' The value is stored without checks, and assigning Nothing makes the next read build
            ' a fresh form.
            m_vb6FormDefInstance = value
        End Set
    End Property

    Private Sub fp_FormLoad()

        Dim sUserID As String
        Dim sPwd As String
        Dim ic As System.Drawing.Text.InstalledFontCollection

        Try

            ' A CustomException from tooltip or security setup closes the form and stops loading,
            ' while any other exception goes to the outer handler instead.
            Try
                fp_AssignToolTipsSYS() 'Assign ToolTips to TopBar
                fp_SetSystemSecurity()
            Catch exCustom As CustomException
                Me.Close()
                Exit Sub
            End Try

            mdlGProc.gp_SetTabs(tabSettings)

            fp_PopulateComboActivity()

            ' The registry returns strings, which Option Strict Off converts implicitly, and the
            ' default "0" puts the form at the top-left corner when no position is stored.
            Me.Top = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")
            Me.Left = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")

            ' The font combo lists every installed font family and displays each family's Name.
            ic = New System.Drawing.Text.InstalledFontCollection()
            cmbFontList.DataSource = ic.Families
            cmbFontList.DisplayMember = "Name"

            fp_AddItems()

            'TAB MODULE CODE START HERE
            Call gp_GetDefInvNames()

            fp_FillDisplayVars()


            'Initial Setting of Column Sizes in Grids
            fp_SetGrids()

            fp_SetGrids_C()

            ' UCase makes the provider check case-insensitive, so "sql" also matches. SQL shows
            ' the login ID and disables the backup-directory controls, while any other provider
            ' hides the login label and enables them. Frame5 and GroupBox2 are enabled in both
            ' branches.
            If UCase(gs_DataProvider) = "SQL" Then
                lblUserID.Visible = True
                gp_GetSQLAccount(gs_ConnectString, sUserID, sPwd)
                lblUserID.Text = "Login ID: " & sUserID
                Frame5.Enabled = True
                GroupBox2.Enabled = True
                cmdbackupdir.Enabled = False
                txtLocbackupdir.Enabled = False

            Else
                lblUserID.Visible = False
                Frame5.Enabled = True
                GroupBox2.Enabled = True
                cmdbackupdir.Enabled = True
                txtLocbackupdir.Enabled = True
            End If

            ' This is called before the two text boxes read gs_LastInvNum and gs_LastProjectID.
            fp_GetLastInvNum()

            txtLastInvNum.Text = gs_LastInvNum
            txtLastProjectID.Text = gs_LastProjectID

            'Select the First Row by Default
            gridForms.Rows(0).Selected = True

            ' The toolbar is docked at the top only when the stored value is exactly "1". Any
            ' other value, including the default "0", leaves it where the designer placed it.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub fp_AddItems()

        ' There are 25 form names here, and entries taken from element 0 of a label array follow
        ' the configured custom labels.
        Dim vAry() As String = {gs_ActivityCode_CusLabels(0), _
                                "Billing Review", _
                                "Billing Schedule", _
                                "Invoice Review", _
                                gs_Budget_Cuslabels(0), _
                                gs_Estimate_Cuslabels(0), _
                                gs_Client_CusLabels(0), _
                                gs_Client_CusLabels(0) & " Contact", _
                                gs_Employee_CusLabels(0), _
                                gs_ExpenseCode_CusLabels(0), _
                                gs_ExpenseLog_CusLabels(0), _
                                "Service Fee Schedule", _
                                "Expense Fee Schedule", _
                                "Grouping", _
                                "Manual Invoice", _
                                "Payment", _
                                gs_Project_CusLabels(0), _
                                gs_Project_CusLabels(0) & " Control", _
                                "Reports", _
                                "Find", _
                                gs_TimeEntry_CusLabels(0), _
                                gs_TimeEntry_CusLabels(0) & " Weekly", _
                                gs_Vendor_CusLabels(0), _
                                "Timer", _
                                "Document Management"}

        ' VB arrays are declared by upper bound, so vAry_C has 21 slots, 0 through 20, and each
        ' one is filled below.
        Const iNum As Integer = 20

        Dim vAry_C(iNum) As String
        vAry_C(0) = "Billing Review"
        vAry_C(1) = "Billing Schedule"
        vAry_C(2) = "Invoice Review"
        vAry_C(3) = gs_Budget_Cuslabels(0)
        vAry_C(4) = gs_Estimate_Cuslabels(0)
        vAry_C(5) = gs_Client_CusLabels(0)
        vAry_C(6) = gs_Employee_CusLabels(0)
        vAry_C(7) = gs_ExpenseLog_CusLabels(0)
        vAry_C(8) = "Service Fee Schedule"
        vAry_C(9) = "Expense Fee Schedule"
        vAry_C(10) = "Grouping"
        vAry_C(11) = "Manual Invoice"
        vAry_C(12) = "Payment"
        vAry_C(13) = gs_Project_CusLabels(0)
        vAry_C(14) = gs_Project_CusLabels(0) & " Control"
        vAry_C(15) = "Reports"
        vAry_C(16) = "Find"
        vAry_C(17) = gs_TimeEntry_CusLabels(0)
        vAry_C(18) = gs_TimeEntry_CusLabels(0) & " Weekly"
        vAry_C(19) = gs_Vendor_CusLabels(0)
        vAry_C(20) = "Timer"

        ' The sample grids show one even-row line and one odd-row line.
        Dim vAry_Sample() As String = {"EVEN ROW (Row 0, 2, 4, 6...)", "ODD ROW (Row 1, 3, 5, 7....)"}

        gridForms.DataSource = vAry
        gridSample.DataSource = vAry_Sample

        gridForms1.DataSource = vAry_C
        gridSample1.DataSource = vAry_Sample


        ' Setting row 0 active on each grid works because every bound array is fixed and
        ' non-empty.
        gridForms.ActiveRow = gridForms.Rows(0)
        gridSample.ActiveRow = gridSample.Rows(0)

        gridForms1.ActiveRow = gridForms1.Rows(0)
        gridSample1.ActiveRow = gridSample1.Rows(0)


    End Sub

End Class
