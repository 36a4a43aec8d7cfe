' Implements a dialog that gathers a database server, credentials and a database name, and then
' opens an existing database, creates a new one or upsizes into a new one, depending on the upsize
' and fromOpen flags the caller sets before showing it. OK runs cmdOK_Click, which checks the
' input and dispatches to fp_openExistingDB, fp_CreateNewSQLFile or fp_UpsizeAccessToSQL; each of
' these first calls ff_ValidateConnectivity. On success they fill _success and the read-only
' connection properties and close the form, and the caller reads those properties afterwards. The
' database drop-down is filled on demand by fp_populateDBNames, guarded by the populate flag,
' which is cleared whenever the server or credentials change. Server list, user id and database
' name are restored from the registry on load and saved on close, and Type must be set before OK
' because both validation paths call _Type.ToUpper.
Imports System.Data.OleDb
Public Class frmSSDB
#Region "Private variables"
    ''' <summary>
    ''' Shared default instance served by DefInstance and replaced when it is missing or disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmSSDB
    ''' <summary>
    ''' Set to True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Private _upsize As Boolean
    Private _success As Boolean
    Private _serverName As String
    Private _dataFileName As String
    Private _userName As String
    Private _passwd As String
    Private _fromOpen As Boolean
    ''' <summary>
    ''' Cleared by the server, user-id and password TextChanged handlers so the next drop-down of
    ''' cmbDatabaseName queries the server again.
    ''' </summary>
    Private populate As Boolean
    ''' <summary>
    ''' Provider selector compared case-insensitively against "SQL", "MSDE", "MYSQL" and "ORACLE";
    ''' anything else is handled like SQL in ff_ValidateConnectivity.
    ''' </summary>
    Private _Type As String
#End Region

    ''' <summary>
    ''' Lazily creates the form on first use or after the previous one was disposed, so closing the
    ''' dialog and asking again yields a fresh form whose flags and results start unset.
    ''' </summary>
    Public Shared Property DefInstance() As frmSSDB
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmSSDB()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmSSDB)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        subInitializeForm()
    End Sub

    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal Value As String)
            _Type = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, OK takes the upsize path and fromOpen is not consulted.
    ''' </summary>
    Public Property upsize() As Boolean
        Get
            Return _upsize
        End Get
        Set(ByVal Value As Boolean)
            _upsize = Value
        End Set
    End Property

    ''' <summary>
    ''' Chooses between opening and creating when upsize is False, and also changes the caption in
    ''' frmSSDB_Load, so it must be set before the form loads.
    ''' </summary>
    Public Property fromOpen() As Boolean
        Get
            Return _fromOpen
        End Get
        Set(ByVal Value As Boolean)
            _fromOpen = Value
        End Set
    End Property

    ''' <summary>
    ''' Only becomes True after a successful open, create or upsize; Cancel resets it to False.
    ''' </summary>
    Public ReadOnly Property success() As Boolean
        Get
            Return _success
        End Get
    End Property

    Public ReadOnly Property ServerName() As String
        Get
            Return _serverName
        End Get
    End Property

    ''' <summary>
    ''' Returns the database (catalog) name captured on success, not a file path.
    ''' </summary>
    Public ReadOnly Property DataFileNameName() As String
        Get
            Return _dataFileName
        End Get
    End Property
    Public ReadOnly Property UserName() As String
        Get
            Return _userName
        End Get
    End Property
    Public ReadOnly Property Passwd() As String
        Get
            Return _passwd
        End Get
    End Property

    ''' <summary>
    ''' Silently does nothing when the server name is blank, or when the user id is blank and
    ''' Windows authentication is off.
    ''' </summary>
    Private Sub cmdOK_Click()
        If cmbServerName.Text.Trim = "" Then
            Exit Sub
        End If

        If Not chkUseWinAuth.Checked Then
            If txtUserID.Text.Trim = "" Then
                Exit Sub
            End If
        End If

        ' Open and create run under a wait cursor and any exception is caught here, leaving the
        ' dialog open; the upsize path has no such wrapper.
        If Not upsize Then
            Cursor.Current = Cursors.WaitCursor
            Try
                If fromOpen Then
                    fp_openExistingDB()
                Else
                    fp_CreateNewSQLFile()
                End If
            Catch ex As Exception
            Finally
                Cursor.Current = Cursors.Default
            End Try
        Else
            fp_UpsizeAccessToSQL()
        End If

    End Sub

    ''' <summary>
    ''' Connects to the server with an empty initial catalog, lists every catalog, and binds
    ''' cmbDatabaseName to a one-column table of those that contain a table named BQSTable.
    ''' </summary>
    Private Sub fp_populateDBNames()
        Cursor.Current = Cursors.WaitCursor
        Dim cn As OleDbConnection

        If cmbServerName.Text.Trim = "" Then
            Exit Sub
        End If

        If Not chkUseWinAuth.Checked Then
            If txtUserID.Text.Trim = "" Then
                Exit Sub
            End If
        End If

        cn = New OleDbConnection()

        ' With On Error Resume Next a failed Open does not throw; the Err.Number check below
        ' detects it, and this mode stays active for the rest of the method.
        On Error Resume Next
        With cn
            If chkUseWinAuth.Checked Then
                ' Windows authentication uses SSPI and ignores the user-id and password boxes.
                .ConnectionString = "Provider=SQLOLEDB;" & _
                    "Data Source=" & cmbServerName.Text.Trim & ";" & _
                    "Initial Catalog=;" & _
                    "Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB;" & _
                    "Data Source=" & cmbServerName.Text.Trim & ";" & _
                    "Initial Catalog=;" & _
                    "User ID=" & txtUserID.Text.Trim & ";" & _
                    "Password=" & txtPassword.Text.Trim & ";"

            End If
            .Open()

        End With
        If Err.Number Then
            Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show("Error Occurred:" & Err.Number & vbCrLf & Err.Description, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cn.Close()
            cn = Nothing
            Exit Sub
        End If

        ' ServerVersion is compared as a string, so "06.50.x" fails while "08.00.x" and "10.50.x"
        ' pass because their first differing character is greater than '0' or '7'.
        If cn.ServerVersion < "07" Then
            Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show("BillQuick requires server version 7.0 or better", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cn.Close()
            cn = Nothing
            Exit Sub
        End If

        ' The flavor check only applies when gs_ProdFlavor is non-empty and not "ENT"; in that
        ' case a server gf_GetSQLFlavor reports as "SQL" is refused.
        If gs_ProdFlavor <> "ENT" And gs_ProdFlavor <> "" Then
            If gf_GetSQLFlavor(cn) = "SQL" Then
                System.Windows.Forms.MessageBox.Show("The sever name you provided is not a MSDE server.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cn.Close()
                cn = Nothing
                Exit Sub
            End If
        End If

        Dim dt As DataTable
        Dim ctr As Int16
        Dim DBname As String
        ' A restriction array holding a single Nothing places no filter on the catalog name, so
        ' every database on the server is returned.
        dt = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})
        Dim dtBillQuick As DataTable
        Dim dtTables As DataTable
        Dim drBillQuick As DataRow

        dtBillQuick = New DataTable
        dtBillQuick.Columns.Add("Database")
        For ctr = 0 To dt.Rows.Count - 1
            DBname = dt.Rows(ctr).Item("CATALOG_NAME").ToString
            DBname = DBname.ToUpper
            ' Names are upper-cased before comparison, so the system and sample databases and any
            ' name ending in ARK are skipped regardless of case.
            If DBname.Substring(DBname.Length - 3) <> "ARK" And DBname <> "MASTER" _
               And DBname <> "MSDB" And DBname <> "MODEL" And DBname <> "PUBS" _
               And DBname <> "NORTHWIND" Then
                ' The restriction order is catalog, schema, table name, table type, so this finds
                ' BQSTable in that database in any schema and of any type.
                dtTables = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {DBname, Nothing, "BQSTable", Nothing})
                If dtTables.Rows.Count > 0 Then
                    drBillQuick = dtBillQuick.NewRow
                    ' The name is stored in its original case, not the upper-cased copy used for
                    ' filtering.
                    drBillQuick("Database") = dt.Rows(ctr).Item("CATALOG_NAME").ToString
                    dtBillQuick.Rows.Add(drBillQuick)
                End If
                dtTables = Nothing
            End If
        Next
        ' The old binding is cleared before the new table is assigned so the combo rebinds to the
        ' fresh list.
        If Not (Me.cmbDatabaseName.DataSource Is Nothing) Then
            Me.cmbDatabaseName.DataSource = Nothing
        End If
        Me.cmbDatabaseName.DataSource = dtBillQuick
        Me.cmbDatabaseName.DisplayMember = "Database"
        Me.cmbDatabaseName.ValueMember = "Database"
        dtBillQuick = Nothing
        dt = Nothing
        cn.Close()
        cn = Nothing
        Cursor.Current = Cursors.Default
        ' After a successful listing the current server is written back into the saved server
        ' list.
        fp_SaveServerName()

    End Sub

    Private Sub cmdCancel_Click()
        _success = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, successful or cancelled, saving the last server, user id and database
    ''' name; the password is not saved.
    ''' </summary>
    Private Sub frmSSDB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "ServerName", cmbServerName.Text)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "UserID", txtUserID.Text)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DatabaseName", cmbDatabaseName.Text)

        ' Stored as the enum value and read back in subInitializeForm, where only "1" moves the
        ' toolbar to the bottom.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

        fp_SaveServerName()

    End Sub

    Private Sub frmSSDB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If fromOpen Then

            lblCaption.Text = "Open BillQuick SQL database"

        End If

        ' Appending "" turns a Nothing result into an empty string.
        cmbServerName.Text = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "ServerName", "") & ""

        Try
            ' ServerList is the comma-separated string written by fp_SaveServerName, with the
            ' server that was current at that time first.
            Dim ServerList As String = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "ServerList", "") & ""
            If ServerList <> "" Then
                Dim arrayList() As String
                Dim ctr As Integer
                arrayList = ServerList.Split(","c)

                Dim foundFlag As Boolean
                If arrayList.Length > 0 Then
                    For ctr = 0 To arrayList.Length - 1
                        cmbServerName.Items.Add(arrayList(ctr))
                        If arrayList(ctr) = cmbServerName.Text Then
                            foundFlag = True
                        End If
                    Next
                    ' If the saved server is not in the list it is appended, e.g. ServerList "A,B"
                    ' with ServerName "C" gives items A, B, C; an empty saved server adds an empty
                    ' item.
                    If foundFlag = False Then
                        cmbServerName.Items.Add(cmbServerName.Text)
                    End If
                End If
            End If

        Catch ex As Exception
        End Try

        ' Defaults the user id to "sa" when none was saved; the password always starts empty.
        txtUserID.Text = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "UserID", "sa") & ""
        txtPassword.Text = ""

        cmbDatabaseName.Text = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DatabaseName", "") & ""
    End Sub
    ''' <summary>
    ''' Any edit to the server name invalidates the database list.
    ''' </summary>
    Private Sub cmbServerName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbServerName.TextChanged
        populate = False

    End Sub
    ''' <summary>
    ''' Validates the server, then lets isValidDB check or convert the chosen database; only a True
    ''' result records the connection details and closes the dialog.
    ''' </summary>
    Private Sub fp_openExistingDB()
        If Not ff_ValidateConnectivity() Then Exit Sub

        'Check if database is  BillQuick D/B 
        If isValidDB() Then
            ' Values are taken trimmed from the controls at this moment; the caller reads them
            ' through the read-only properties after the form closes.
            _success = True
            _serverName = cmbServerName.Text.Trim
            _dataFileName = cmbDatabaseName.Text.Trim
            _userName = txtUserID.Text.Trim
            _passwd = txtPassword.Text.Trim

            Me.Close()
        Else
            System.Windows.Forms.MessageBox.Show("The database name is not a valid name", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Connects to the chosen database and reads Miscellaneous.VersionNum; "9.00" counts as valid,
    ''' any other value offers a conversion by an external program, and any exception, such as a
    ''' missing Miscellaneous table, returns False.
    ''' </summary>
    Private Function isValidDB() As Boolean
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim cnStr As String
        Dim dbversion As String
        Dim sDBName As String

        Select Case _Type.ToUpper
            Case "SQL", "MSDE"

                ' CheckState is used as a Boolean, so both Checked and Indeterminate select
                ' Windows authentication.
                If chkUseWinAuth.CheckState Then
                    cnStr = "Provider=SQLOLEDB;" & _
                    "Data Source=" & cmbServerName.Text.Trim & ";" & _
                    "Initial Catalog=" & cmbDatabaseName.Text.Trim & ";" & _
                    "Integrated Security = SSPI;"
                Else
                    cnStr = "Provider=SQLOLEDB;" & _
                    "Data Source=" & cmbServerName.Text.Trim & ";" & _
                    "Initial Catalog=" & cmbDatabaseName.Text.Trim & ";" & _
                    "User ID=" & txtUserID.Text.Trim & ";" & _
                    "Password=" & txtPassword.Text.Trim & ";"
                End If

            Case "MYSQL"
                ' This provider takes the host as Location and the database as Data Source, with
                ' the port fixed at 3306.
                cnStr = "Provider=MySQLProv;" & _
                "Location=" & cmbServerName.Text.Trim & ";" & _
                "Data Source=" & cmbDatabaseName.Text.Trim & ";" & _
                "User ID=" & txtUserID.Text.Trim & ";" & _
                "Password=" & txtPassword.Text.Trim & ";" & _
                "option=3;port=3306;"
            Case "ORACLE"

        End Select
        sDBName = cmbDatabaseName.Text.Trim

        Try
            cn = New OleDbConnection(cnStr)
            cn.Open()


            cmd = New OleDbCommand("SELECT Miscellaneous.VersionNum From Miscellaneous", cn)

            dbversion = cmd.ExecuteScalar
            cmd.Dispose()

            cn.Close()
            cn = Nothing

            ' The comparison is an exact string match, so "9.00" passes while "8.50" or "9.0"
            ' leads to the conversion prompt.
            If dbversion <> "9.00" Then
                Dim sMessage As String
                Dim convres As String
                sMessage = "BillQuick has detected that your data file needs" & vbCrLf
                sMessage += "to be updated to the current version. BillQuick " & vbCrLf
                sMessage += "cannot open this file unless the file is updated. " & vbCrLf
                sMessage += vbCrLf
                sMessage += "Would you like to update your data file? " & vbCrLf & vbCrLf
                sMessage += sDBName.Trim() & vbCrLf

                ' Answering No exits without assigning a result, so the function returns False and
                ' fp_openExistingDB shows its invalid-name message.
                If System.Windows.Forms.MessageBox.Show(sMessage, "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                    Application.DoEvents()
                    sDBName = sDBName.Trim

                    ' MSDE is recorded as provider "SQL" for the converter; every other type is
                    ' written upper-cased.
                    If _Type.ToUpper = "MSDE" Then
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "DataProvider", "SQL")
                    Else
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "DataProvider", _Type.ToUpper)
                    End If
                    ' These registry values tell BQConvert90.exe which database to convert and how
                    ' to connect.
                    GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "FiletoConvert", sDBName)
                    GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "DataSource", cmbServerName.Text.Trim)
                    GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "InitialCatalog", cmbDatabaseName.Text.Trim)
                    GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "SQLsaID", txtUserID.Text.Trim)
                    If txtPassword.Text.Trim <> "" Then
                        ' A non-empty password is stored through DoEncrypt; an empty one is
                        ' written as an empty string.
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", DoEncrypt(txtPassword.Text.Trim))
                    Else
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", "")
                    End If

                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "UseWinAuth", Me.chkUseWinAuth.CheckState)

                    Dim sProcessAdd As String
                    ' BQConvert90.exe is expected in the same folder as the running executable.
                    sProcessAdd = IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
                    ' WaitForExit blocks the UI thread until the converter ends; the DoEvents
                    ' calls around it let pending window messages run.
                    Dim x As Process = System.Diagnostics.Process.Start(IO.Path.Combine(sProcessAdd, "BQConvert90.exe"))
                    x.WaitForExit()
                    x.Dispose()
                    ' The converter reports back through ConversionResult; "Failed" and "Aborted"
                    ' return False with a message, and any other value, including an empty one,
                    ' continues as a success.
                    convres = GetRegistrySettings.gf_GetfromReg("software\BQE\BQ90", "ConversionResult")
                    Application.DoEvents()

                    Select Case convres
                        Case "Failed"
                            System.Windows.Forms.MessageBox.Show("Database Conversion Failed Please contact your Software vendor", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            isValidDB = False
                            Exit Function
                        Case "Aborted"
                            System.Windows.Forms.MessageBox.Show("Database Conversion was aborted", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            isValidDB = False
                            Exit Function
                    End Select
                    Dim sCnString As String
                    Me.Visible = False
                    ' The fragment matches the one built into cnStr for SQL and MSDE, so the
                    ' Replace swaps in the catalog the converter left in the registry, e.g.
                    ' "Initial Catalog=Old" becomes "Initial Catalog=New"; the MySQL string has no
                    ' such fragment and stays unchanged.
                    sCnString = "Initial Catalog=" & cmbDatabaseName.Text.Trim

                    gs_InitialCatalog = GetRegistrySettings.gf_GetfromReg("software\BQE\BQ90", "InitialCatalog")
                    cmbDatabaseName.Text = gs_InitialCatalog

                    cnStr = cnStr.Replace(sCnString, "Initial Catalog=" & gs_InitialCatalog)
                    ' The global connection string is set and gp_cnGlobal(True) is called before
                    ' the chart-of-accounts and report-list imports run.
                    gs_ConnectString = cnStr
                    gp_cnGlobal(True)

                    fp_ImportChartOfAccounts()
                    gp_ImportReportList()
                    isValidDB = True
                Else
                    Exit Function
                End If
            Else
                isValidDB = True
            End If
        Catch ex As Exception
            ' Closes the connection only if the failure happened while it was still open.
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then
                cn.Close()
                cn = Nothing
            End If
            isValidDB = False
        End Try

    End Function

    ''' <summary>
    ''' Closes the global connection and resets Num_of_open_Cn before creating a database, then on
    ''' success records the new connection in the registry and globals and creates accounts on it.
    ''' </summary>
    Private Sub fp_CreateNewSQLFile()
        ' Declare All Local Constants and Variables.
        Dim Result As Integer
        Dim ErrMessage As String
        If cnGlobal.State = ConnectionState.Open Then
            cnGlobal.Close()
            Num_of_open_Cn = 0
        End If

        If Not ff_ValidateConnectivity() Then Exit Sub

        ' Pre-sized to 255 spaces before being passed to the database routines and trimmed
        ' afterwards.
        ErrMessage = Space(255)
        Dim UseWinAuth As Boolean
        UseWinAuth = False

        If UseWinAuth Then

            Try
                Dim testCS, testUID, testPwd As String

                Dim ctrl_SaveDatabase As String
                Dim CurDir As String

                testCS = Space(255)
                testUID = Space(255)
                testPwd = Space(255)
                CurDir = Application.StartupPath
                ctrl_SaveDatabase = testCS

                If Result <> 0 Then
                    System.Windows.Forms.MessageBox.Show(CStr(Result) & vbCrLf & ErrMessage, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    System.Windows.Forms.MessageBox.Show("Database Upsized successfully", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, True)
            End Try

        Else

            Dim cn As OleDbConnection = Nothing

            Try
                ' CInt(True) is -1 in VB, so Math.Abs makes the Windows-authentication argument
                ' "1" when checked and "0" otherwise.
                Result = gf_CreateSQLDatabase("BQ90",
                                   Trim(Me.cmbServerName.Text), Trim(Me.txtUserID.Text),
                                   Trim(Me.txtPassword.Text), Trim(Me.cmbDatabaseName.Text),
                                    ErrMessage, Application.StartupPath, Math.Abs(CInt(chkUseWinAuth.Checked)).ToString())
                ' A non-zero result shows its number and message and leaves the dialog open with
                ' success False.
                If Result <> 0 Then
                    System.Windows.Forms.MessageBox.Show(CStr(Result) & vbCrLf & ErrMessage, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    _success = False
                Else
                    _success = True
                    _serverName = cmbServerName.Text.Trim
                    _dataFileName = cmbDatabaseName.Text.Trim
                    _userName = txtUserID.Text.Trim
                    _passwd = txtPassword.Text.Trim

                    ' These registry values hold the new database's connection details for later
                    ' use by the rest of the application.
                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataSource", cmbServerName.Text.Trim)
                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataProvider", "SQL")
                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "InitialCatalog", cmbDatabaseName.Text.Trim)
                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "SQLsaID", txtUserID.Text.Trim)
                    If txtPassword.Text.Trim <> "" Then
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", DoEncrypt(txtPassword.Text.Trim))
                    Else
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", "")
                    End If

                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "UseWinAuth", Me.chkUseWinAuth.CheckState)

                    Dim gs_connectSQL As String
                    Dim testUID, testPwd As String
                    Dim CurDir As String
                    Dim ConnectResult As Integer

                    gs_connectSQL = Space(255)
                    testUID = Space(255)
                    testPwd = Space(255)
                    CurDir = Application.StartupPath
                    ' GetDBConnectString fills the gs_connectSQL buffer, which is trimmed and
                    ' opened even if ConnectResult is non-zero; ConnectResult only controls
                    ' whether the globals are updated below.
                    ConnectResult = GetDBConnectString("BQ90", CurDir, gs_connectSQL,
                         testUID, ErrMessage, testPwd)
                    gs_connectSQL = gs_connectSQL.Trim
                    cn = New OleDbConnection(gs_connectSQL)
                    cn.Open()

                    '/* 2746900 Added a function to create a new SQL Account
                    gf_CreateSQLAccounts(cn)

                    cn.Close()
                    cn.Dispose()

                    testUID = testUID.Trim
                    ErrMessage = ErrMessage.Trim
                    testPwd = testPwd.Trim

                    ' The global connection string and provider change only when
                    ' GetDBConnectString returned 0.
                    If ConnectResult = 0 Then
                        gs_ConnectString = gs_connectSQL
                        gs_DataProvider = "SQL"
                    End If
                    Me.Close()
                End If
            Catch ex As Exception
                ' Errors after the database is created are passed to gp_ExceptionHandler and the
                ' dialog is not closed.
                If cn IsNot Nothing Then cn.Dispose()
                gp_ExceptionHandler(ex, False, True)
            End Try
        End If 'UseWinAuth

    End Sub

    ''' <summary>
    ''' Upsizes into a new database named in cmbDatabaseName, using the current gs_ConnectString as
    ''' the source, then creates accounts on the server.
    ''' </summary>
    Private Sub fp_UpsizeAccessToSQL()

        Dim Result As Long
        If Not ff_ValidateConnectivity() Then Exit Sub

        Dim msg As String
        ' A blank database name is rejected here before the upsize routine is called.
        If Me.cmbDatabaseName.Text.Trim = "" Then
            msg = "Please specify name for the BillQuick database."
            System.Windows.Forms.MessageBox.Show(msg, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            _success = False
        Else
            Dim ErrMessage As String
            ErrMessage = Space(255)
            Result = gf_upsizeSqlDatabase("BQ90",
                                Me.cmbServerName.Text.Trim, Me.txtUserID.Text.Trim,
                                Me.txtPassword.Text.Trim, Me.cmbDatabaseName.Text.Trim, gs_ConnectString,
                                ErrMessage, Math.Abs(CInt(chkUseWinAuth.Checked)).ToString())

            ' Result 880003 is reported as the database already existing and 880013 as a missing
            ' name; any other non-zero result shows the message and the number in two boxes.
            If Result = 880003 Then
                msg = "Database ( " & Me.cmbDatabaseName.Text.Trim & " ) already exits on your server."
                msg = msg & vbCrLf & "Please specify another name for the BillQuick database."
                System.Windows.Forms.MessageBox.Show(msg, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _success = False
            ElseIf Result = 880013 Then
                msg = "Please specify name for the BillQuick database."
                System.Windows.Forms.MessageBox.Show(msg, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _success = False
            ElseIf Result <> 0 Then
                System.Windows.Forms.MessageBox.Show("Err Message : " & ErrMessage, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                System.Windows.Forms.MessageBox.Show("Err No= :" & CStr(Result), "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                _success = False
            Else
                _success = True

                ' On success it connects to the server with no catalog to run
                ' gf_CreateSQLAccounts; a failure there is caught and success stays True.
                Dim cn As OleDbConnection = Nothing
                Try
                    Dim strConnect As String

                    If chkUseWinAuth.Checked Then
                        strConnect = "Provider=SQLOLEDB;" & _
                        "Data Source=" & cmbServerName.Text.Trim & ";" & _
                        "Initial Catalog=;" & _
                        "Integrated Security = SSPI;"
                    Else
                        strConnect = "Provider=SQLOLEDB;" & _
                        "Data Source=" & cmbServerName.Text.Trim & ";" & _
                        "Initial Catalog=;" & _
                        "User ID=" & txtUserID.Text.Trim & ";" & _
                        "Password=" & txtPassword.Text.Trim & ";"

                    End If
                    cn = New OleDbConnection()
                    cn.ConnectionString = strConnect
                    cn.Open()


                    gf_CreateSQLAccounts(cn)

                    cn.Close()
                    cn = Nothing

                Catch ex As Exception
                    If cn IsNot Nothing Then cn.Dispose()
                End Try
            End If
            ' Reached for every upsize result, so the dialog closes even on failure and the caller
            ' must check success.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens a catalog-less connection for the current Type, then for SQL checks the server version
    ''' and the product flavor; it returns True only when every check passes and closes the
    ''' connection on each path.
    ''' </summary>
    Private Function ff_ValidateConnectivity() As Boolean
        Dim cn As OleDbConnection

        On Error Resume Next

        cn = New OleDbConnection()
        With cn
            '*100 Call New OleDbConnection here whenever creating new SQL database
            '*100 to avoid errors in which problems finding the database occur because the Northwin database
            '*100 was used and not the newly named database.
            Select Case _Type.ToUpper

                Case "MYSQL"
                    'default ports are being used MySQL =3306
                    .ConnectionString = "Provider=MySQLProv;" & _
                    "Location=" & cmbServerName.Text.Trim & ";" & _
                    "Data Source=;" & _
                    "User ID=" & txtUserID.Text.Trim & ";" & _
                    "Password=" & txtPassword.Text.Trim & ";" & _
                    "option=3;port=3306;"
                Case "ORACLE"


                ' Covers "SQL", "MSDE" and any unrecognised Type with the SQLOLEDB provider.
                Case Else
                    If chkUseWinAuth.Checked Then
                        .ConnectionString = "Provider=SQLOLEDB;" & _
                        "Data Source=" & cmbServerName.Text.Trim & ";" & _
                        "Initial Catalog=;" & _
                        "Integrated Security = SSPI;"
                    Else
                        .ConnectionString = "Provider=SQLOLEDB;" & _
                        "Data Source=" & cmbServerName.Text.Trim & ";" & _
                        "Initial Catalog=;" & _
                        "User ID=" & txtUserID.Text.Trim & ";" & _
                        "Password=" & txtPassword.Text.Trim & ";"

                    End If

            End Select

            .Open()

        End With

        If Err.Number Then
            Cursor.Current = Cursors.Default
            ' This exact provider text is replaced by a clearer server-name message; every other
            ' error shows its own description.
            If (Err.Description = "[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied.") Then
                System.Windows.Forms.MessageBox.Show("Cannot open connection to the specified server. Please make sure the server name is correct.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                System.Windows.Forms.MessageBox.Show("Error Occurred: " & Err.Description, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            cn.Close()
            cn = Nothing
            Return False
        End If

        ' The version check here applies only when Type is "SQL", unlike fp_populateDBNames, which
        ' checks every server it lists.
        If _Type.ToUpper = "SQL" And cn.ServerVersion < "07" Then
            Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show("BillQuick requires SQL Server version 7.0 or better", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cn.Close()
            cn = Nothing
            Return False
        End If

        If gs_ProdFlavor <> "ENT" And gs_ProdFlavor <> "" Then
            If gf_GetSQLFlavor(cn) = "SQL" Then
                System.Windows.Forms.MessageBox.Show("The sever name you provided is not a MSDE server.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cn.Close()
                cn = Nothing
                Return False
            End If
        End If

        cn.Close()
        cn = Nothing
        Return True
    End Function

    Private Sub cmdHelp_Click()
        Try
            gp_ShowHelp(237, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    ''' <summary>
    ''' Called from the constructor after InitializeComponent because it uses the TB toolbar and the
    ''' tcBack control, which that call creates.
    ''' </summary>
    Private Sub subInitializeForm()

        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If

        Call gp_SetTabs(Me.tcBack)

    End Sub

    ''' <summary>
    ''' Saves the current server text first, followed by every combo item that differs from it, e.g.
    ''' text "B" with items A, B, C saves "B,A,C"; errors are ignored.
    ''' </summary>
    Private Sub fp_SaveServerName()

        Dim strServers As String

        Try
            strServers = cmbServerName.Text
            If cmbServerName.Items.Count > 0 Then
                Dim ctr As Integer
                For ctr = 0 To cmbServerName.Items.Count - 1
                    ' Items are Objects, so this comparison with the text string is resolved at
                    ' run time.
                    If cmbServerName.Items(ctr) <> cmbServerName.Text Then
                        strServers = strServers + "," + cmbServerName.Items(ctr)
                    End If
                Next
            End If

            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "ServerList", strServers)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Routes the toolbar keys kHelp, kCancel and kOK to their handlers; other keys are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key

            Case "kHelp"
                cmdHelp_Click()
            Case "kCancel"
                cmdCancel_Click()
            Case "kOK"
                cmdOK_Click()

        End Select
    End Sub

    ''' <summary>
    ''' With Windows authentication the credential boxes are disabled, but their text is kept and
    ''' still saved on close.
    ''' </summary>
    Private Sub chkUseWinAuth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        If chkUseWinAuth.Checked Then
            txtUserID.Enabled = False
            txtPassword.Enabled = False
        Else
            txtUserID.Enabled = True
            txtPassword.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the database list from the server before the drop-down opens whenever populate is
    ''' False.
    ''' </summary>
    Private Sub cmbDatabaseName_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbDatabaseName.BeforeDropDown

        If Not populate Then
            fp_populateDBNames()
        End If
    End Sub
    ''' <summary>
    ''' Handles both the password and the user-id boxes, since either change makes the cached
    ''' database list stale.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged, txtUserID.TextChanged
        populate = False

    End Sub

    ''' <summary>
    ''' Applies the shared color scheme, hides column headers and widens the single Database column
    ''' to the combo's width.
    ''' </summary>
    Private Sub cmbDatabaseName_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbDatabaseName.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .ColHeadersVisible = False
            .Columns.Item(0).Width = cmbDatabaseName.Width
        End With

        e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
    End Sub

End Class
