' Runs a tabbed wizard that collects two database connections and then copies data between them.
' cnBQ is opened either from a chosen file or from SQL Server, and cnW2 from a FoxPro data folder
' or a SQL Server database; a card file can also be checked. Previous and Next move between tabs.
' Next also validates the current tab, saves its settings to the registry and opens or probes the
' connection for it. The connections it leaves in the shared variables cnBQ, cnW2 and cnCardFile
' are what TransferData uses when Finish is clicked, so the Next checks must succeed before Finish
' can work.
Imports System.data.OleDb
Imports System.IO
Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region "Variable Declaration"
    ''' <summary>
    ''' Records the choice made on the kDBType tab: 2 for radOpenSQL, 1 for radOpenAccess, 0 for
    ''' auto-detect. fp_Previous_Clicked reads it to decide which tab leads back from kWind2.
    ''' </summary>
    Private DataOption As Integer
    ''' <summary>
    ''' Set once cmbDBName has been filled, so the DropDown handler stops querying the server again.
    ''' </summary>
    Dim populate As Boolean = False
    ''' <summary>
    ''' Set once txtWind2SQLDatabase has been filled. The DropDown handler still refills the list
    ''' while it is empty.
    ''' </summary>
    Dim populateWind2 As Boolean = False

#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches the toolbar buttons by tool key. Previous, Next and Finish route into the wizard
    ''' methods below, and Cancel closes the form without transferring anything.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Dim app_path As String
        Select Case e.Tool.Key
            Case "kHelp"
                Try
                    ' The help file is looked up in the executable's own folder. Any failure to
                    ' open it is swallowed, so a missing file shows nothing.
                    app_path = IO.Path.GetDirectoryName(Application.ExecutablePath)
                    Help.ShowHelp(Me, app_path & "\BILLQUICK9.chm", HelpNavigator.TopicId, CStr(411))
                Catch
                End Try
            Case "kCancel" 'Close The Form If cancel is clicked
                Me.Close()
            Case "kPrevious" 'Call the Previous Button a Clicked Button code
                fp_Previous_Clicked()
            Case "kNext" 'Call the Next button clicked button code
                fp_Next_clicked()
            Case "kFinish" 'finish button click code
                TransferData()
        End Select

    End Sub
    ''' <summary>
    ''' Runs ten transfer steps in a fixed sequence. Each step gets a fresh object plus the same
    ''' cnBQ, cnW2 and progress form, so both connections must already be set by the Next handling.
    ''' The sequence is employees, vendors, expense items, activities, clients, projects, time,
    ''' expenses, invoices and payments.
    ''' </summary>
    Private Sub TransferData()
        Dim oExpense As SolleVel.BQExpenses.clsBQExpenses
        Dim oClient As SolleVel.BQClient.clsBQClient
        Dim oItem As SolleVel.BQItems.clsBQItems
        Dim oEmp As SolleVel.BQEmployee.clsBQEmployee
        Dim oInvoice As SolleVel.BQInvoice.clsBQInvoice
        Dim oPayment As SolleVel.BQPayment.clsBQPayment
        Dim oProject As SolleVel.BQProject.clsProject
        Dim oTime As SolleVel.BQTime.clsBQTime
        Dim oVendor As SolleVel.BQVendor.clsBQVendor

        Dim oActivitites As SolleVel.BQItems.clsBQItems
        ' The wizard is hidden while the progress form is shown. DoEvents lets the progress form
        ' paint before the first long step blocks the UI thread.
        Me.Visible = False
        Dim progress As New frmProgess
        progress.Show()
        progress.Refresh()
        Application.DoEvents()


        oEmp = New SolleVel.BQEmployee.clsBQEmployee
        oEmp.GetEmployees(cnBQ, cnW2, progress)
        ' CancelPressed is checked after every step. Once it is set, all remaining steps are
        ' skipped and control jumps to CloseProgress, so a step that is underway still finishes
        ' first.
        If CancelPressed Then GoTo CloseProgress
        oVendor = New SolleVel.BQVendor.clsBQVendor
        oVendor.Getvendor(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress
        oItem = New SolleVel.BQItems.clsBQItems
        oItem.GetExpenseItems(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress
        oActivitites = New SolleVel.BQItems.clsBQItems
        oActivitites.GetActivities(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress

        oClient = New SolleVel.BQClient.clsBQClient
        oClient.GetClients(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress

        oProject = New SolleVel.BQProject.clsProject
        oProject.GetProjects(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress

        oTime = New SolleVel.BQTime.clsBQTime
        oTime.GetTime(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress

        oExpense = New SolleVel.BQExpenses.clsBQExpenses
        oExpense.GetExpenses(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress

        oInvoice = New SolleVel.BQInvoice.clsBQInvoice
        oInvoice.GetInvoices(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress


        oPayment = New SolleVel.BQPayment.clsBQPayment
        oPayment.GetPayments(cnBQ, cnW2, progress)
        If CancelPressed Then GoTo CloseProgress

' Reached on both normal completion and cancel. Either way the progress form is closed and the
' wizard itself closes, so no retry is offered.
CloseProgress:
        progress.Close()
        progress = Nothing
        Me.Close()
    End Sub
    ''' <summary>
    ''' Moves back one tab, except for two tabs whose predecessor is not simply the previous index.
    ''' From kWind2 it returns to the page chosen by DataOption, and from kAccess it always returns
    ''' to kDBType.
    ''' </summary>
    Private Sub fp_Previous_Clicked()
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kWind2") Then
            ' With DataOption 2 the user came from UltraTabPageControl2, and with 1 or 0 from
            ' UltraTabPageControl5 or kDBType. The jump targets here mirror the forward jumps made
            ' in fp_Next_clicked.
            If DataOption = 2 Then
                Me.tabBQWind2Wizard.SelectedTab = Me.UltraTabPageControl2.Tab
            ElseIf DataOption = 1 Then
                DataOption = 1
                Me.tabBQWind2Wizard.SelectedTab = Me.UltraTabPageControl5.Tab
            ElseIf DataOption = 0 Then
                'Auto detect
                Me.tabBQWind2Wizard.SelectedTab = Me.tabBQWind2Wizard.Tabs("kDBType")
            End If
        ElseIf Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kAccess") Then
            Me.tabBQWind2Wizard.SelectedTab = Me.tabBQWind2Wizard.Tabs("kDBType")
        Else
            ' The Index > 0 guard stops the first tab from trying to select index -1.
            If Me.tabBQWind2Wizard.SelectedTab.Index > 0 Then Me.tabBQWind2Wizard.Tabs(Me.tabBQWind2Wizard.SelectedTab.Index - 1).Selected = True

        End If
    End Sub

    ''' <summary>
    ''' Validates the current tab, saves its settings and opens the matching connection, then
    ''' advances. Any failed check shows a message and exits, so the tab does not change. The
    ''' kDBType branch always exits early after its own jump. The other tabs fall through to the
    ''' shared navigation block at the end of the method.
    ''' </summary>
    Private Sub fp_Next_clicked()
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kDBType") Then
            If radOpenSQL.Checked = True Then
                DataOption = 2
                Me.tabBQWind2Wizard.SelectedTab = Me.UltraTabPageControl2.Tab
                Exit Sub
            ElseIf radOpenAccess.Checked = True Then
                DataOption = 1
                Me.tabBQWind2Wizard.SelectedTab = Me.UltraTabPageControl5.Tab
                Exit Sub
            ElseIf radDetectAut.Checked = True Then
                DataOption = 0
                Dim iRet As Integer
                Dim strDBName As String
                Dim strServerName As String
                Dim strUserName As String
                Dim strPassword As String
                ' The four strings are pre-sized to 255 spaces and passed as buffers to
                ' GetDBConnectString. Only strDBName is used afterwards, and it is used as the
                ' full OLE DB connection string.
                strDBName = Space(255)
                strServerName = Space(255)
                strUserName = Space(255)
                strPassword = Space(255)

                iRet = GetDBConnectString("BQ90", System.Windows.Forms.Application.StartupPath, strDBName, strServerName, strUserName, strPassword)

                ' A nonzero return is treated as failure. The user stays on kDBType and is asked
                ' to pick a file manually.
                If iRet <> 0 Then
                    MessageBox.Show("Unable to open BillQuick Datafile.Please Select one manually", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If strDBName.IndexOf("JET") <> 0 Then
                    'Acess
                    bqDataProvider = "JET"
                Else
                    'SQL
                    bqDataProvider = "SQL"
                End If
                ' sConnection keeps the connection string and cnBQ is built from it. Neither is
                ' opened here; opening is left to whatever uses them later.
                sConnection = strDBName
                cnBQ = New OleDbConnection(sConnection)
                txtAccessDBName.Text = cnBQ.DataSource
                Me.tabBQWind2Wizard.SelectedTab = Me.UltraTabPageControl5.Tab
                Exit Sub
            Else
                MessageBox.Show("Please Select an option in order to proceed", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kSQL") Then
            ' On the kSQL tab, the file path from txtAccessDBName is required. It is saved with
            ' DataProvider "JET", and the connection string is then read back through
            ' GetDBConnectString.
            If Me.txtAccessDBName.Text = "" Then
                MessageBox.Show("Please select a BillQuick Data file", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            Else
                gp_WritetoReg("software\BRINOMEX\BQWind2", "Database", Me.txtAccessDBName.Text)
                gp_WritetoReg("software\BRINOMEX\BQWind2", "DataProvider", "JET")

                Dim iRet As Integer
                Dim strDBName As String
                Dim strServerName As String
                Dim strUserName As String
                Dim strPassword As String
                strDBName = Space(255)
                strServerName = Space(255)
                strUserName = Space(255)
                strPassword = Space(255)
                ' This call comes after the registry writes above, under the same "BQWind2" name.
                ' On success cnBQ is rebuilt with bqDataProvider "JET".
                iRet = GetDBConnectString("BQWind2", System.Windows.Forms.Application.StartupPath, strDBName, strServerName, strUserName, strPassword)
                If iRet <> 0 Then
                    MessageBox.Show("Unable to open BillQuick Datafile.Please Select one manually", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                bqDataProvider = "JET"
                sConnection = strDBName
                cnBQ = New OleDbConnection(sConnection)
            End If
        End If
        ' On the kAccess tab, the server, login and catalog are required. The user name is
        ' required only when Windows authentication is unchecked, and the server name only while
        ' thisDBType is Wind2NonSQL.
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kAccess") Then
            If Me.txtServerName.Text = "" And thisDBType = DBType.Wind2NonSQL Then
                MessageBox.Show("Please provide SQL Server Name inorder to proceed", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Me.chkUseWInAuth.Checked = False Then
                If Me.txtUserName.Text = "" Then
                    MessageBox.Show("Please provide User Name inorder to proceed", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If Me.cmbDBName.Text = "" Then
                MessageBox.Show("Please provide Data file inorder to proceed", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else


                ' The password is passed through DoEncrypt before being stored, and it is stored
                ' with the server, catalog and user under the same key as the file settings.
                ' DataProvider is then overwritten with "SQL".
                Dim se As String
                se = DoEncrypt(txtPasswd.Text)
                gp_WritetoReg("software\BRINOMEX\BQWind2", "DataSource", Me.txtServerName.Text)
                gp_WritetoReg("software\BRINOMEX\BQWind2", "InitialCatalog", Me.cmbDBName.Text)
                gp_WritetoReg("software\BRINOMEX\BQWind2", "SQLsaID", Me.txtUserName.Text)
                gp_WritetoReg("software\BRINOMEX\BQWind2", "SQLsaPwd", se)
                gp_WritetoReg("software\BRINOMEX\BQWind2", "DataProvider", "SQL")

                Dim iRet As Integer
                Dim strDBName As String
                Dim strServerName As String
                Dim strUserName As String
                Dim strPassword As String
                strDBName = Space(255)
                strServerName = Space(255)
                strUserName = Space(255)
                strPassword = Space(255)
                ' Same read-back as on the kSQL tab. After it succeeds, cnBQ points at the SQL
                ' catalog picked in cmbDBName.
                iRet = GetDBConnectString("BQWind2", System.Windows.Forms.Application.StartupPath, strDBName, strServerName, strUserName, strPassword)

                If iRet <> 0 Then
                    MessageBox.Show("Unable to open BillQuick Datafile.Please Select one manually", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                bqDataProvider = "SQL"
                sConnection = strDBName
                cnBQ = New OleDbConnection(sConnection)
            End If
        End If

        ' For the FoxPro option, a path in txtWindDatabase is required. In every case
        ' fnCheckValidTSDB opens and probes cnW2, and a failed probe clears the path and blocks
        ' the move.
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kWind2") Then
            If Me.txtWindDatabase.Text = "" And thisDBType = DBType.Wind2NonSQL Then
                MessageBox.Show("Please select Wind2 FMS Data file", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If Not fnCheckValidTSDB(txtWindDatabase.Text) Then
                    txtWindDatabase.Text = ""
                    Exit Sub
                End If
            End If
        End If
        ' The card file must be picked and must pass fnCheckValidCardFile, which also leaves
        ' cnCardFile open on success.
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kCard") Then
            If Me.txtCardLoc.Text = "" Then
                MessageBox.Show("Please select Wind2 FMS Card file", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If Not fnCheckValidCardFile(txtCardLoc.Text) Then
                    MessageBox.Show("Unable to open Data File " & txtCardLoc.Text & vbLf & "Not a Wind2 FMS Card File", AppTitle, MessageBoxButtons.OK)
                    txtWindDatabase.Text = ""
                    Exit Sub
                End If
            End If
        End If

        ' Shared navigation for the tabs that fell through. kSQL always jumps to kWind2. Any other
        ' tab, except the last, advances by one index.
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kSQL") Then
            Me.tabBQWind2Wizard.SelectedTab = Me.tabBQWind2Wizard.Tabs("kWind2")
        Else
            If Me.tabBQWind2Wizard.SelectedTab.Index < (Me.tabBQWind2Wizard.Tabs.Count - 1) Then

                ' When thisDBType is DeltekFMSSQL, leaving kWind2 moves two indexes instead of
                ' one, skipping the next tab. For example, from index 4 it selects index 6.
                If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kWind2") And thisDBType = DBType.DeltekFMSSQL Then
                    Me.tabBQWind2Wizard.Tabs(Me.tabBQWind2Wizard.SelectedTab.Index + 2).Selected = True
                Else
                    Me.tabBQWind2Wizard.Tabs(Me.tabBQWind2Wizard.SelectedTab.Index + 1).Selected = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists the catalogs on the server named in txtServerName, using either Windows authentication
    ''' or the typed user and password. Only catalogs that pass the filter below are added to
    ''' cmbDBName. It returns quietly when the server, or the user name under SQL authentication, is
    ''' blank.
    ''' </summary>
    Private Sub fp_populateDBNames()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If txtServerName.Text.Trim = "" Then
            Exit Sub
        End If
        If chkUseWInAuth.Checked = False Then
            If Trim(txtUserName.Text) = "" Then Exit Sub
        End If
        Dim dbConnection As New OleDbConnection
        ' With On Error Resume Next, a failure in Open does not throw. The Err object is inspected
        ' right after the With block to report it.
        On Error Resume Next
        With dbConnection
            If chkUseWInAuth.Checked = True Then
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & Trim(txtServerName.Text) & ";Initial Catalog=;Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB" & ";Data Source=" & Trim(txtServerName.Text) & ";Initial Catalog=;" & "User ID=" & Trim(txtUserName.Text) & ";" & "Password=" & Trim(txtPasswd.Text) & ";"
            End If

            .Open()
        End With
        If Err.Number <> 0 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("Error Occurred:" & Err.Number & vbCrLf & Err.Description, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dbConnection.Close()
            dbConnection = Nothing
            Exit Sub
        End If
        ' Check that server version is 7 or higher
        If dbConnection.ServerVersion < "07" Then
            ' ServerVersion is compared as a string against "07". A value such as "08.00.2039"
            ' sorts after "07" and passes.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("BillQuick requires server version 7.0 or better", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dbConnection.Close()
            dbConnection = Nothing
            Exit Sub
        End If
        Dim objTable1 As DataTable
        Dim i As Int16
        Dim strDBName As String
        Dim objTable2 As DataTable
        Dim objTable3 As DataTable
        ' A single Nothing restriction asks the provider for all catalogs on the server.
        objTable2 = dbConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})
        cmbDBName.Items.Clear()
        For i = 0 To objTable2.Rows.Count - 1

            strDBName = objTable2.Rows(i).Item("CATALOG_NAME").ToString
            strDBName = strDBName.ToUpper()
            ' Names are upper-cased before testing. A catalog is considered only if it ends in
            ' "ARK" and is not one of the listed system or sample databases. For example,
            ' "AcmeArk" becomes "ACMEARK", which passes, while "MASTER" is excluded.
            If strDBName.Substring(strDBName.Length - 3) = "ARK" And strDBName <> "MASTER" And strDBName <> "MSDB" And strDBName <> "MODEL" And strDBName <> "PUBS" And strDBName <> "NORTHWIND" Then
                ' The restriction array is catalog, schema, table name, table type. It returns
                ' rows only if the catalog holds a table named BQSTable, and only such catalogs
                ' are added, in their original case.
                objTable1 = dbConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {strDBName, Nothing, "BQSTable", Nothing})
                If objTable1.Rows.Count > 0 Then
                    cmbDBName.Items.Add(objTable2.Rows(i).Item("CATALOG_NAME").ToString)
                End If
                objTable1 = Nothing
            End If
        Next i
        objTable2 = Nothing
        dbConnection.Close()
        dbConnection = Nothing
        ' Set only when listing completes. Early exits leave it False, so the next drop-down tries
        ' again.
        populate = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Keeps the toolbar in step with the tab. Finish is enabled only on kFinish, where Next is
    ''' disabled, and Previous is disabled only on kWelcome.
    ''' </summary>
    Private Sub tabBQWind2Wizard_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tabBQWind2Wizard.SelectedTabChanged
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kFinish") Then
            Me.UltraToolbarsManager1.Tools("kFinish").SharedProps.Enabled = True
            Me.UltraToolbarsManager1.Tools("kNext").SharedProps.Enabled = False
        Else
            Me.UltraToolbarsManager1.Tools("kFinish").SharedProps.Enabled = False
            Me.UltraToolbarsManager1.Tools("kNext").SharedProps.Enabled = True
        End If
        If Me.tabBQWind2Wizard.SelectedTab Is Me.tabBQWind2Wizard.Tabs("kWelcome") Then
            Me.UltraToolbarsManager1.Tools("kPrevious").SharedProps.Enabled = False
        Else
            Me.UltraToolbarsManager1.Tools("kPrevious").SharedProps.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the chosen DataSet.dbc path, or String.Empty when the dialog is cancelled.
    ''' </summary>
    Private Function fnGetTsDataBase() As String
        Me.dlgOpen.DefaultExt = ".dbc"
        Me.dlgOpen.Title = "Select Wind2 FMS database"
        Me.dlgOpen.Filter = "Wind2 FMS Files(DataSet.dbc)|DataSet.dbc"
        If Me.dlgOpen.ShowDialog() = DialogResult.OK Then
            Return dlgOpen.FileName
        Else
            Return String.Empty
        End If
    End Function
    Private Function fnGetBillQuickDataBase() As String
        Me.dlgOpen.DefaultExt = ".mdb"
        Me.dlgOpen.Title = "Select BillQuick database"
        Me.dlgOpen.Filter = "BillQuick Data Files(*.mdb)|*.mdb"
        If Me.dlgOpen.ShowDialog() = DialogResult.OK Then
            Return dlgOpen.FileName
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Returns the chosen card file path, or String.Empty on cancel. dlgOpen is reset first so the
    ''' settings left by the other pickers do not carry over.
    ''' </summary>
    Private Function fnGetCardLoc(ByVal pWind2Path As String) As String
        dlgOpen.Reset()
        dlgOpen.DefaultExt = ".dbf"
        dlgOpen.Title = "Select Wind2 FMS Card File"
        dlgOpen.Filter = "Wind2 FMS Card File(Sycont.dbf)|Sycont.dbf"
        ' The trailing backslash makes the caller's folder the starting directory.
        dlgOpen.InitialDirectory = pWind2Path & "\"
        If Me.dlgOpen.ShowDialog() = DialogResult.OK Then
            Return dlgOpen.FileName
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Builds sConnectionW2 from the selected database type, reopens cnW2 with it and runs a count
    ''' on bmemp as a probe. Any exception means the source is rejected. On success cnW2 is left
    ''' open for TransferData and txtWindDatabase holds strDBName.
    ''' </summary>
    Private Function fnCheckValidTSDB(ByVal strDBName As String) As Boolean
        Try
            ' For both SQL types the connection uses the txtWind2SQL fields and ignores strDBName.
            If thisDBType = DBType.DeltekFMSSQL Or thisDBType = DBType.Wind2SQL Then
                If chkWind2SQLUseWinAuth.Checked Then
                    sConnectionW2 = "Provider=SQLOLEDB;Data Source=" & txtWind2SQLServerName.Text & ";Initial Catalog=" & txtWind2SQLDatabase.Text & ";Integrated Security = SSPI;"
                Else
                    sConnectionW2 = "Provider=SQLOLEDB;Data Source=" & txtWind2SQLServerName.Text & ";Initial Catalog=" & txtWind2SQLDatabase.Text & ";User ID=" & txtWind2SQLUserID.Text & ";Password=" & txtWind2SQLPassword.Text & ";"
                End If
            End If
            ' The FoxPro option points the VFPOLEDB provider at strDBName. Because this test comes
            ' second, it takes precedence over the SQL string when optWind2NonSQL is checked.
            If optWind2NonSQL.Checked Then
                sConnectionW2 = "Provider=VFPOLEDB.1;Data Source=" & strDBName
            End If

            ' Any existing open cnW2 is closed before being replaced, so repeated checks do not
            ' leave connections open.
            If cnW2 Is Nothing Then
                cnW2 = New OleDbConnection
            End If
            If cnW2.State = ConnectionState.Open Then
                cnW2.Close()
            End If

            cnW2 = New OleDbConnection(sConnectionW2)
            cnW2.Open()
            ' The count is only a probe that fails if bmemp cannot be read; its value is not used
            ' afterwards.
            Dim cmd As OleDbCommand = New OleDbCommand("SELECT Count(*) FROM bmemp", cnW2)
            Dim strcnt As String
            If Not (IsDBNull(cmd.ExecuteScalar)) Then
                strcnt = CType(cmd.ExecuteScalar, String)
            End If

            txtWindDatabase.Text = strDBName
            Return True

        Catch ex As Exception
            If cnW2.State = ConnectionState.Open Then
                cnW2.Close()
            End If

            ' The text of the provider's registration error is used to tell a missing FoxPro
            ' provider apart from an unreadable data file.
            If ex.Message.StartsWith("The 'VFPOLEDB.1' provider is not registered") Then
                MessageBox.Show("It appears that Wind2 is not installed on this computer", AppTitle, MessageBoxButtons.OK)
            Else
                MessageBox.Show("Unable to open Data File " & txtWindDatabase.Text & vbLf & "Not a Wind2 FMS Datafile", AppTitle, MessageBoxButtons.OK)
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Probes the card location the same way as fnCheckValidTSDB, by counting rows in Sycont. It
    ''' returns False on any exception without showing a message.
    ''' </summary>
    Private Function fnCheckValidCardFile(ByVal strDBName As String) As Boolean
        Try
            ' VFPOLEDB is given the folder, not the .dbf. For example, "C:\Wind2FMS\Sycont.DBF"
            ' becomes "C:\Wind2FMS".
            strDBName = Path.GetDirectoryName(strDBName)
            sConnCardFile = "Provider=VFPOLEDB.1;Data Source=" & strDBName
            If cnCardFile Is Nothing Then
                cnCardFile = New OleDbConnection
            End If
            If cnCardFile.State = ConnectionState.Open Then
                cnCardFile.Close()
            End If
            ' cnCardFile is replaced by a fresh connection on every check and left open on
            ' success.
            cnCardFile = New OleDbConnection(sConnCardFile)
            cnCardFile.Open()
            Dim cmd As OleDbCommand = New OleDbCommand("SELECT Count(*) FROM Sycont", cnCardFile)
            Dim strcnt As String
            If Not (IsDBNull(cmd.ExecuteScalar)) Then
                strcnt = CType(cmd.ExecuteScalar, String)
            End If
            ' On success txtCardLoc holds the folder instead of the file name, because strDBName
            ' was reduced to its directory above.
            Me.txtCardLoc.Text = strDBName
            Return True

        Catch ex As Exception
            If cnCardFile.State = ConnectionState.Open Then
                cnCardFile.Close()
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Validation runs only when a file was actually picked. A failed check clears the text box,
    ''' and fnCheckValidTSDB has already shown the reason.
    ''' </summary>
    Private Sub cmdBrowseWind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseWind2.Click
        Try
            Dim strDBName As String
            strDBName = fnGetTsDataBase()
            If strDBName <> String.Empty Then
                If Not fnCheckValidTSDB(strDBName) Then
                    txtWindDatabase.Text = ""
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Starts the card picker two folder levels above the data file. For example,
    ''' "C:\Data\Set\DataSet.dbc" gives "C:\Data\Set" and then "C:\Data". If the text has no
    ''' backslash, the text itself is used as the folder.
    ''' </summary>
    Private Sub cmdBrowseCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseCard.Click
        Try
            Dim strFolder As String = txtWindDatabase.Text
            If txtWindDatabase.Text <> "" Then
                Dim strDBName As Int16
                strDBName = txtWindDatabase.Text.LastIndexOf("\")
                If strDBName >= 0 Then
                    strFolder = txtWindDatabase.Text.Substring(0, strDBName)
                    strDBName = strFolder.LastIndexOf("\")
                    If strDBName >= 0 Then
                        strFolder = strFolder.Substring(0, strDBName)
                    End If
                End If
            End If
            ' Cancelling the picker returns String.Empty, which clears txtCardLoc.
            Me.txtCardLoc.Text = fnGetCardLoc(strFolder)
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the picker likewise clears txtAccessDBName.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Me.txtAccessDBName.Text = fnGetBillQuickDataBase()
    End Sub

    ''' <summary>
    ''' The three option handlers swap which settings group is visible and set thisDBType.
    ''' fp_Next_clicked and fnCheckValidTSDB then branch on that value.
    ''' </summary>
    Private Sub optWind2NonSQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWind2NonSQL.CheckedChanged
        If (optWind2NonSQL.Checked) Then
            Me.grpWind2SQLServer.SendToBack()
            Me.grpWind2SQLServer.Visible = False
            Me.grpWind2FoxPro.Visible = True
            Me.grpWind2FoxPro.BringToFront()
            thisDBType = DBType.Wind2NonSQL
        End If
    End Sub

    Private Sub optDeltekSQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDeltekSQL.CheckedChanged
        If (optDeltekSQL.Checked) Then
            Me.grpWind2FoxPro.SendToBack()
            Me.grpWind2FoxPro.Visible = False
            Me.grpWind2SQLServer.Visible = True
            thisDBType = DBType.DeltekFMSSQL
        End If
    End Sub
    ''' <summary>
    ''' The catalog list is filled lazily on the first drop-down, so the server is contacted only
    ''' after the user has had a chance to type the server and credentials.
    ''' </summary>
    Private Sub cmbDBName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDBName.DropDown
        If populate = False Then
            fp_populateDBNames()
        End If
    End Sub
    ''' <summary>
    ''' The list is refilled while populateWind2 is False or the list is still empty, so a list left
    ''' empty by filtering is queried again each time.
    ''' </summary>
    Private Sub txtWind2SQLDatabase_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWind2SQLDatabase.DropDown
        If populateWind2 = False Or Me.txtWind2SQLDatabase.Items.Count <= 0 Then
            fp_populateWind2DBNames()
        End If
    End Sub

    ''' <summary>
    ''' Same connection and version checks as fp_populateDBNames, against the txtWind2SQL server
    ''' fields. It lists every catalog except the named system and sample ones, without the "ARK"
    ''' suffix or BQSTable checks.
    ''' </summary>
    Private Sub fp_populateWind2DBNames()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If txtWind2SQLServerName.Text.Trim = "" Then
            Exit Sub
        End If
        If chkWind2SQLUseWinAuth.Checked = False Then
            If Trim(txtWind2SQLUserID.Text) = "" Then Exit Sub
        End If
        Dim dbConnection As New OleDbConnection
        On Error Resume Next
        With dbConnection
            If chkWind2SQLUseWinAuth.Checked = True Then
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & Trim(Me.txtWind2SQLServerName.Text) & ";Initial Catalog=;Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB" & ";Data Source=" & Trim(Me.txtWind2SQLServerName.Text) & ";Initial Catalog=;" & "User ID=" & Trim(Me.txtWind2SQLUserID.Text) & ";" & "Password=" & Trim(Me.txtWind2SQLPassword.Text) & ";"
            End If

            .Open()
        End With
        If Err.Number <> 0 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("Error Occurred:" & Err.Number & vbCrLf & Err.Description, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dbConnection.Close()
            dbConnection = Nothing
            Exit Sub
        End If
        ' Check that server version is 7 or higher
        If dbConnection.ServerVersion < "07" Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("BillQuick requires server version 7.0 or better", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dbConnection.Close()
            dbConnection = Nothing
            Exit Sub
        End If
        Dim objTable2 As DataTable
        objTable2 = dbConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})
        Dim strDBName As String
        Dim i As Int16

        Me.txtWind2SQLDatabase.Items.Clear()
        For i = 0 To objTable2.Rows.Count - 1
            strDBName = objTable2.Rows(i).Item("CATALOG_NAME").ToString
            strDBName = strDBName.ToUpper()
            ' Only the listed system and sample names are excluded. Every other catalog is added
            ' in its original case.
            If strDBName <> "MASTER" And strDBName <> "MSDB" And strDBName <> "MODEL" And strDBName <> "PUBS" And strDBName <> "NORTHWIND" Then
                Me.txtWind2SQLDatabase.Items.Add(objTable2.Rows(i).Item("CATALOG_NAME").ToString)
            End If
        Next i
        objTable2 = Nothing
        dbConnection.Close()
        dbConnection = Nothing
        populateWind2 = True

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selects the SQL settings group for the plain SQL option. thisDBType Wind2SQL builds its
    ''' connection the same way as DeltekFMSSQL, but it does not trigger the tab skip in
    ''' fp_Next_clicked.
    ''' </summary>
    Private Sub optWind2SQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWind2SQL.CheckedChanged
        If (optWind2SQL.Checked) Then
            Me.grpWind2FoxPro.SendToBack()
            Me.grpWind2FoxPro.Visible = False
            Me.grpWind2SQLServer.Visible = True
            thisDBType = DBType.Wind2SQL
        End If
    End Sub
End Class
