' Sets up the global database connection when the user opens or creates a company data file,
' either a Jet .mdb file or a server database chosen in frmSSDB. Each path writes the choice to
' the registry. It then calls GetDBConnectString to build the connection string and stores the
' result in module-wide globals such as gs_ConnectString, gs_DBDir and gs_DataProvider. New
' databases are then seeded by importActivityCodes and the other imports and run through two setup
' wizards, after which the company form and the main status bar are refreshed. Passwords are
' stored through DoEncrypt, and DoDecrypt follows the same round trip in reverse.
Imports System.Data.OleDb
Imports System.IO
Partial Module mdlGDatabase

    ''' <summary>Shows dialog for opening databases.</summary>
    ''' <param name="sender">
    ''' This varible is used to determine visibility of File Name and
    ''' Server Name Options
    ''' </param>
    ''' <returns>Integer</returns>
    Public Function fp_openDialog(ByVal sender As String) As Integer
        Dim Rtn As Integer

        Dim frmSSDB As New frmSSDB
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            With frmSSDB
                .fromOpen = True
                Select Case sender
                    Case "MSDE"
                        .Type = "SQL"
                    Case "SQL"
                        .Type = "SQL"
                    Case "MYSQL"
                        .Type = "MYSQL"
                    Case "ORACLE"
                        .Type = "ORACLE"
                End Select
                .ShowDialog()
                ' Returning here skips all registry writes, so the previous settings stay in
                ' effect.
                If Not .success Then
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    .Dispose()
                    Return 2
                End If
                ' The settings are written before GetDBConnectString is called, and that call is
                ' given only the "BQ90" name and paths, not the chosen server.
                GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataSource", .ServerName)
                ' MSDE is saved in the registry as provider "SQL".
                If sender = "MSDE" Then
                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataProvider", "SQL")
                Else
                    GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataProvider", sender)
                End If
                GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "InitialCatalog", .DataFileNameName)
                GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "SQLsaID", .UserName)
                ' CInt turns True into -1 and Math.Abs turns that into "1"; an unchecked box gives
                ' "0".
                GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "UseWinAuth", Math.Abs(CInt(.chkUseWinAuth.Checked)).ToString)


                ' An empty password is stored as an empty string rather than encrypted.
                If .Passwd <> "" Then
                    GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", DoEncrypt(.Passwd))
                Else
                    GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", "")
                End If
                Dim sSDSN As String
                Dim sDBName As String
                Dim sDBDir As String
                Dim sMsg As String

                ' Each buffer holds 255 spaces before GetDBConnectString and is trimmed
                ' afterwards, which removes the trailing padding from what is read back.
                sSDSN = Space$(255)
                sDBName = Space$(255)
                sDBDir = Space$(255)
                sMsg = Space$(255)

                ' The global connection is closed before its connection string is replaced.
                If cnGlobal.State = ConnectionState.Open Then
                    cnGlobal.Close()
                End If

                Rtn = GetDBConnectString("BQ90", Application.StartupPath, sSDSN, sDBDir, sDBName, sMsg)
                sDBName = sDBName.Trim
                sDBDir = sDBDir.Trim
                sMsg = sMsg.Trim

                If Rtn = 0 Then
                    gs_ConnectString = sSDSN.Trim()


                    'Get company info
                    Call gp_GetCompanyInfo()

                    ' gs_DataProvider takes sender unchanged, so it holds "MSDE" here although the
                    ' registry holds "SQL".
                    mdlMain.gs_DataProvider = sender
                    gs_InitialCatalog = _
                        CStr(GetRegistrySettings.gf_GetRegSetting("BQ90", "", "InitialCatalog", ""))
                    gs_DataSource = _
                        CStr(GetRegistrySettings.gf_GetRegSetting("BQ90", "", "DataSource", ""))


                    ' gs_DBDir becomes a display label here. For example, catalog "Books" on
                    ' server "SRV1" gives "Books at SRV1", and the status bar then shows
                    ' "<company> -- Books at SRV1 (<user>)".
                    gs_DBDir = gs_InitialCatalog & " at " & gs_DataSource
                    frmMain.DefInstance.sbFrmMain.Items(1).Text = gs_CoName.Trim & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
                Else
                    ' The error text comes back in the fifth argument (sDBName). The globals are
                    ' left unchanged, so 2 is returned as for a cancelled dialog.
                    MessageBox.Show(sDBName, "Message", MessageBoxButtons.OK)
                    Return 2
                End If
                ' An exception ends with the default 0.
                Return 0
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' Finally disposes the form on every path, including the cancel path, which already
            ' disposed it before returning.
            frmSSDB.Dispose()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function


    ''' <param name="StringPassed">The String to Encrypt</param>
    ''' <summary>Returns Encrypted Strings.</summary>
    Public Function DoEncrypt(ByVal StringPassed As String) As String
        If StringPassed Is Nothing Then
            StringPassed = ""
        End If
        Dim Returned As String
        Returned = ""

        Dim SecTemp As String
        Dim X As Integer
        Dim d As String

        d = ""
        SecTemp = ""

        For X = 0 To 100
            d = gf_crypt("E", "BQE", StringPassed)
            ' Null characters are stripped from both the ciphertext and its decryption before the
            ' comparison, so the returned string is the null-free form that was checked.
            d = d.Replace(Chr(0), "")
            SecTemp = gf_crypt("D", "BQE", d)
            SecTemp = SecTemp.Replace(Chr(0), "")

            If SecTemp = StringPassed Then
                Return d
            End If
        Next
        Returned = d
        Return Returned
    End Function


    ''' <param name="StringPassed">The String to Decrypt.</param>
    ''' <summary>Returns Decrypted Strings.</summary>
    Public Function DoDecrypt(ByVal StringPassed As String) As String
        If StringPassed Is Nothing Then
            StringPassed = ""
        End If
        Dim Returned As String
        Returned = ""

        Dim temp2 As String
        Dim X As Integer
        Dim d As String

        d = ""
        temp2 = ""

        For X = 0 To 100

            temp2 = gf_crypt("D", "BQE", StringPassed)
            temp2 = temp2.Replace(Chr(0), "")
            d = gf_crypt("E", "BQE", temp2)
            d = d.Replace(Chr(0), "")

            'Return decrypted string
            If temp2 = gf_crypt("D", "BQE", d) Then
                Return temp2
            End If
        Next

        Returned = temp2
        Return Returned

    End Function

    ''' <summary>
    ''' Creates a new Jet .mdb company file and makes it the active database. The user is asked for
    ''' a file name until they choose one that does not exist yet. Cancelling the dialog or a failed
    ''' creation returns 1. After creation the file is registered and seeded with activity codes,
    ''' currency multipliers, the chart of accounts and the report list. The two setup wizards then
    ''' run, the company form opens, and the result is 0.
    ''' </summary>
    Public Function fp_createNewAccessFile() As Integer
        ' Num_of_open_Cn is reset only when the connection was actually open.
        If cnGlobal.State = ConnectionState.Open Then
            cnGlobal.Close()
            Num_of_open_Cn = 0
        End If
        Dim intRtn As Long
        Dim pathName As String
        Dim fInfo As FileInfo
        Dim Abort As Boolean = True

        ' Abort stays True while the chosen file already exists, which sends the loop back to the
        ' dialog.
        While Abort
            pathName = displayDialog(False)
            If pathName = String.Empty Then
                Return 1
            End If

            fInfo = New FileInfo(pathName)
            If Not fInfo.Exists Then
                Dim sMsg As String

                Abort = False

                sMsg = Space$(255)

                ' sMsg is padded to 255 spaces before the call; on a nonzero result it is shown as
                ' it is, without trimming.
                intRtn = gf_CreateAccessDatabase("BQ90", pathName, sMsg, Application.StartupPath)
                If intRtn = 0 Then
                    MessageBox.Show("Database created successfully", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(sMsg) 'The error message is in sMsg if intRtn is not zero
                    Return 1
                End If
            Else
                MessageBox.Show("File " & pathName & " already exists. Please select a different name.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Abort = True
            End If

        End While
        ' fp_setDatabaseSettings must run before the wizards, because it sets gs_ConnectString,
        ' which both wizards receive.
        fp_setDatabaseSettings(pathName)
        importActivityCodes()
        fp_ImportCurrencyMultipliers()
        fp_ImportChartOfAccounts()
        Call gp_ImportReportList()
        ' Wizard errors are reported but do not stop the company info load and the company form
        ' below.
        Try
            Dim oLauncher As New BQCompanyWiz90.CompanyWiz
            oLauncher.ConnectString = mdlMain.gs_ConnectString
            oLauncher.ShowAsModal = True
            oLauncher.LaunchMe()

            Dim oLauncher2 As New BQInitialSetupWizard90.clsInitialSetup
            oLauncher2.ConnectionString = mdlMain.gs_ConnectString
            oLauncher2.ParentMDIForm = frmMain.DefInstance
            oLauncher2.ShowAsModal = True
            oLauncher2.LaunchMe()

            oLauncher = Nothing
            oLauncher2 = Nothing
            Call gp_FloodCustomLabels("ALL")

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        Call gp_GetCompanyInfo()
        Try
            frmCompany.DefInstance.MdiParent = frmMain.DefInstance
            frmCompany.DefInstance.Show()
            frmCompany.DefInstance.BringToFront()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

        frmMain.DefInstance.sbFrmMain.Items(1).Text = gs_CoName.Trim & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"


        Return 0
    End Function
    ''' <summary>Displays Dialog For Saving Access File. Also
    ''' Sets A Default Directory
    ''' If A Folder Has Not Been Opened.</summary>
    ''' <param name="chkFile">Determines Whether File Status Should Be Checked
    ''' Before Dialog Can Be Closed.
    ''' </param>
    ''' <returns>String</returns>
    Public Function displayDialog(ByVal chkFile As Boolean) As String
        Dim openFile As New System.Windows.Forms.OpenFileDialog


        openFile.Filter = "BillQuick Files(*.mdb)|*.mdb"
        openFile.Multiselect = False
        If chkFile Then
            openFile.Title = "Open BillQuick Data File"
        Else
            openFile.Title = "New BillQuick Data File"
        End If
        ' Starts in gs_DBDir when it holds text, otherwise in the application's startup folder.
        If gs_DBDir <> "" Then
            openFile.InitialDirectory = gs_DBDir
        Else
            openFile.InitialDirectory = Application.StartupPath
        End If
        openFile.CheckFileExists = chkFile
        openFile.DefaultExt = ".mdb"
        openFile.ShowDialog()
        displayDialog = openFile.FileName
        openFile.Dispose()
    End Function


    ''' <summary>
    ''' Copies four general leave activities (SICK, VAC, HOL and COMP under code GEN) from the
    ''' Activity.cdb template in AppPath into the current database. Each template row produces one
    ''' ACTIVITY row and one ActivityGroupDetail row in group 'ALL'. Rows are read through a
    ''' separate Jet connection and written through cnGlobal.
    ''' </summary>
    Public Sub importActivityCodes()
        ' A failing statement ends the import and its error is shown, as in the other imports
        ' of a new company; Activity.cdb that cannot be opened is reported the same way.
        On Error GoTo ImportError
        Dim dbFilename As String = AppPath & "\Activity.cdb"
        Dim activity_ID As String
        Dim activity_Code As String
        Dim activity_Sub_Code As String
        Dim activity_Name As String
        Dim activity_Billable_Int As Short
        Dim cnConnectTo As System.Data.OleDb.OleDbConnection
        Dim selectCom As System.Data.OleDb.OleDbCommand
        Dim insertCom As System.Data.OleDb.OleDbCommand
        Dim SQL As String
        Dim Reader As OleDbDataReader

        Dim ACTION As String = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbFilename & "")
        selectCom = New OleDbCommand
        insertCom = New OleDbCommand
        cnConnectTo = New OleDbConnection

        With cnConnectTo
            .ConnectionString = ACTION
            .Open()
        End With

        SQL = "SELECT * FROM ActivityBank WHERE " _
            & " Code = 'GEN' AND Sub IN ('SICK','VAC','HOL','COMP') " _
            & " ORDER BY Code , Sub"

        ' gp_cnGlobal(True) is called before insertCom is bound to cnGlobal, which carries all the
        ' inserts.
        gp_cnGlobal(True)
        With selectCom
            .Connection = cnConnectTo
            .CommandType = CommandType.Text
            ' The timeout comes from the registry, with "90" as the fallback value.
            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting _
               ("BQ90", "GENERAL", "CommandTimeOut", "90"))

            .CommandText = SQL
        End With

        Reader = selectCom.ExecuteReader()

        With insertCom
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting _
               ("BQ90", "GENERAL", "CommandTimeOut", "90"))
        End With

        While Reader.Read
            activity_Code = CStr(Reader("Code") & "")
            activity_Sub_Code = CStr(Reader("Sub") & "")
            ' The ID joins code and sub with a colon, e.g. "GEN" and "VAC" give "GEN:VAC".
            activity_ID = activity_Code & ":" & activity_Sub_Code
            activity_Name = CStr(Reader("ActivityDescription") & "")
            ' Assigning True to a Short stores -1, so billable activities are written as -1 and
            ' all others as 0.
            If Reader("Billable") = True Then
                activity_Billable_Int = True
            Else
                activity_Billable_Int = 0
            End If

            ' The values use positional ? placeholders, and OLE DB binds parameters in the order
            ' they are added, not by name, so the four AddWithValue calls must stay in column
            ' order. The billable flag and IsInActive are written as literal numbers.
            SQL = "INSERT INTO ACTIVITY (ActivityID, ActivityCode,ActivitySub,ActivityDescription, ActivityBillable,IsInActive) VALUES("
            SQL = SQL & "?, "
            SQL = SQL & "?, "
            SQL = SQL & "?, "
            SQL = SQL & "?, "
            SQL = SQL & "" & activity_Billable_Int & ",0);"

            insertCom.CommandText = SQL
            insertCom.Parameters.Clear()
            insertCom.Parameters.AddWithValue("@ActivityID", activity_ID)
            insertCom.Parameters.AddWithValue("@ActivityCode", activity_Code)
            insertCom.Parameters.AddWithValue("@ActivitySub", activity_Sub_Code)
            insertCom.Parameters.AddWithValue("@ActivityDescription", activity_Name)

            insertCom.ExecuteNonQuery()

            'Update ActivityGroupDetail
            If gs_DataProvider.ToUpper = "SQL" Then
                SQL = "INSERT INTO ActivityGroupDetail(AGDetailID,ActivityID,AGID, LastUpdated) " _
                    & "VALUES ( '{" & System.Guid.NewGuid.ToString & "}'," & _
                     "?" & ",'ALL', ?);"
                insertCom.CommandText = SQL
                insertCom.Parameters.Clear()
                insertCom.Parameters.AddWithValue("@ActivityID", activity_ID.Trim)
                ' LastUpdated holds the current local time converted to UTC.
                insertCom.Parameters.AddWithValue("@LastUpdated", System.TimeZone.CurrentTimeZone.ToUniversalTime(Now()))
                insertCom.ExecuteNonQuery()
            Else
                SQL = "INSERT INTO ActivityGroupDetail (AGDetailID,ActivityID,AGID, LastUpdated) " _
                    & " VALUES ('{" & System.Guid.NewGuid.ToString & "}'," & _
                    "?" & ",'ALL', ?);"
                insertCom.CommandText = SQL
                insertCom.Parameters.Clear()
                insertCom.Parameters.AddWithValue("@ActivityID", activity_ID.Trim)
                insertCom.Parameters.AddWithValue("@LastUpdated", System.TimeZone.CurrentTimeZone.ToUniversalTime(Now()))
                insertCom.ExecuteNonQuery()
            End If

        End While
        ' The commands are detached and the template connection is closed only on success; on an
        ' error the handler below runs instead.
        insertCom.Connection = Nothing
        insertCom = Nothing
        selectCom.Connection = Nothing
        selectCom = Nothing

        cnConnectTo.Close()
        cnConnectTo = Nothing
        Exit Sub
ImportError:
        gp_ExceptionHandler(Err.GetException(), False, True)
    End Sub

    ''' <param name="strFilename">String To Be Saved As Filename</param>
    Public Sub fp_setDatabaseSettings(ByVal strFilename As String)
        Dim sSDSN As String
        Dim sDBName As String
        Dim sDBDir As String
        Dim sMsg As String
        Dim rtn As Integer
        Dim strPassword As String
        Dim strEncrypted As String

        GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "Database", strFilename)
        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "DataProvider", "JET")

        'Set Password
        strPassword = "admin"
        strEncrypted = DoEncrypt(strPassword)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "PWD", strEncrypted)

        sSDSN = Space$(255)
        sDBName = Space$(255)
        sDBDir = Space$(255)
        sMsg = Space$(255)
        rtn = GetDBConnectString("BQ90", Application.StartupPath, sSDSN, sDBDir, sDBName, sMsg)
        sSDSN = sSDSN.Trim()
        sDBName = sDBName.Trim()
        sDBDir = sDBDir.Trim()
        sMsg = sMsg.Trim()

        If rtn = 0 Then
            gs_ConnectString = sSDSN
            gs_DataProvider = "JET"
            gs_DBDir = sDBDir.Trim
            ' Null characters are removed from the path before it is split into its folder.
            gs_DBDir = gs_DBDir.Replace(Chr(0), "")
            ' Keeps the folder of the data file, e.g. "C:\Data\Co.mdb" gives "C:\Data".
            gs_directory = IO.Path.GetDirectoryName(gs_DBDir)
        End If

    End Sub
    ''' <summary>
    ''' Creates a new server database of the kind named by sender through frmSSDB and makes it
    ''' active. The first time for each kind, a tip is shown; a separate registry flag per kind
    ''' tracks this. A cancelled dialog returns 2. Otherwise the settings are saved and the database
    ''' is seeded like a new Jet file. The user log then records "LOGOFF", and the setup wizards and
    ''' company form follow. The success path has no Return and so yields 0.
    ''' </summary>
    Public Function fp_createNewFile(ByVal sender As String) As Integer
        If cnGlobal.State = ConnectionState.Open Then
            cnGlobal.Close()
            Num_of_open_Cn = 0
        End If
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim Message As String
            Dim frmSSDB As frmSSDB


            Dim sNoMsg As String
            sNoMsg = ""
            Select Case sender
                Case "MSDE"
                    sNoMsg = GetRegistrySettings.gf_GetfromReg("Software\BQE\BQ90", "NewMSDEFirstTime")
                Case "SQL"
                    sNoMsg = GetRegistrySettings.gf_GetfromReg("Software\BQE\BQ90", "NewSQLFirstTime")
                Case "MYSQL"
                    sNoMsg = GetRegistrySettings.gf_GetfromReg("Software\BQE\BQ90", "NewMYSQLFirstTime")
                Case "ORACLE"
                    sNoMsg = GetRegistrySettings.gf_GetfromReg("Software\BQE\BQ90", "NewORACLEFirstTime")
            End Select

            ' Any stored value other than "0" shows the tip and then writes "0", so the tip
            ' appears only once per kind.
            If sNoMsg <> "0" Then
                Select Case sender
                    Case "MSDE"
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "NewMSDEFirstTime", "0")
                    Case "SQL"
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "NewSQLFirstTime", "0")
                    Case "MYSQL"
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "NewMYSQLFirstTime", "0")
                    Case "ORACLE"
                        GetRegistrySettings.gp_WritetoReg("software\BQE\BQ90", "NewORACLEFirstTime", "0")
                End Select

                Message = "You are creating BillQuick " & sender & " Database for the first time." & Chr(10)
                Message = Message & "It is recommended that you review the help file's 'BillQuick " & Chr(10)
                Message = Message & "Enterprise' Section prior to using " & sender & " features of this product." & Chr(10) & Chr(10)
                MessageBox.Show(Message, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            frmSSDB = New frmSSDB
            frmSSDB.fromOpen = False

            ' Unlike fp_openDialog, this passes "MSDE" to the form as its own Type.
            Select Case sender
                Case "MSDE"
                    frmSSDB.Type = "MSDE"
                Case "SQL"
                    frmSSDB.Type = "SQL"
                Case "MYSQL"
                    frmSSDB.Type = "MYSQL"
                Case "ORACLE"
                    frmSSDB.Type = "ORACLE"
            End Select


            frmSSDB.ShowDialog()

            If Not frmSSDB.success Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
                frmSSDB.Dispose()
                Return 2
            End If


            ' Errors from gf_CreateSQLAccounts are swallowed, so a failed account setup does not
            ' stop the new database from being registered.
            Try
                gf_CreateSQLAccounts(cnGlobal)
            Catch ex As Exception

            End Try

            ' The form's values are read here, before the form is disposed.
            fp_setDatabaseSettingsSQL(frmSSDB.ServerName, frmSSDB.DataFileNameName, frmSSDB.UserName, frmSSDB.Passwd, sender)
            frmSSDB.Dispose()
            importActivityCodes()
            fp_ImportCurrencyMultipliers()
            fp_ImportChartOfAccounts()
            Call gp_ImportReportList()

            Call gf_UserLog(gs_UserID, "LOGOFF")
            Try
                Dim oLauncher As New BQCompanyWiz90.CompanyWiz
                oLauncher.ConnectString = mdlMain.gs_ConnectString
                oLauncher.ShowAsModal = True
                oLauncher.LaunchMe()

                Dim oLauncher2 As New BQInitialSetupWizard90.clsInitialSetup
                oLauncher2.ConnectionString = mdlMain.gs_ConnectString
                oLauncher2.ParentMDIForm = frmMain.DefInstance
                oLauncher2.ShowAsModal = True
                oLauncher2.LaunchMe()

                oLauncher2 = Nothing
                oLauncher = Nothing
                Call gp_FloodCustomLabels("ALL")
                Call gp_GetCompanyInfo()

                ' gs_DBDir is rebuilt as "<catalog> at <server>" from gs_InitialCatalog and
                ' gs_DataSource for the status bar.
                gs_DBDir = gs_InitialCatalog & " at " & gs_DataSource

                Try
                    frmCompany.DefInstance.MdiParent = frmMain.DefInstance
                    frmCompany.DefInstance.Show()
                    frmCompany.DefInstance.BringToFront()
                Catch ex As Exception
                    gp_ExceptionHandler(ex, False, True)
                End Try


                frmMain.DefInstance.sbFrmMain.Items(1).Text = gs_CoName.Trim & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")"
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, True)
            End Try


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Saves a server connection in the registry and rebuilds gs_ConnectString from it. The data
    ''' provider is written as Provider, except that "MSDE" is stored as "SQL". On a zero result
    ''' from GetDBConnectString, gs_ConnectString, gs_InitialCatalog and gs_ServerName are updated;
    ''' otherwise they keep their old values.
    ''' </summary>
    Public Sub fp_setDatabaseSettingsSQL(ByVal strServerName As String, ByVal strDataFileName As String, ByVal strUserID As String, ByVal strPasswd As String, ByVal Provider As String)

        Dim sSDSN As String
        Dim sDBName As String
        Dim sDBDir As String
        Dim sMsg As String
        Dim rtn As Integer
        GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataSource", strServerName)

        If Provider.ToUpper = "MSDE" Then
            'this is the only one Provider wh NOT save
            'the provider as SQL instead of MSDE
            GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataProvider", "SQL")

        Else
            GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataProvider", Provider)
        End If

        GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "InitialCatalog", strDataFileName)
        GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "SQLsaID", strUserID)

        ' The emptiness test uses the trimmed password but encrypts the untrimmed one, so "  " is
        ' stored as an empty string while " a" keeps its leading space.
        If strPasswd.Trim <> "" Then
            GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "SQLsaPwd", DoEncrypt(strPasswd))
        Else
            GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "SQLsaPwd", "")
        End If

        sSDSN = Space$(255)
        sDBName = Space$(255)
        sDBDir = Space$(255)
        sMsg = Space$(255)

        rtn = GetDBConnectString("BQ90", Application.StartupPath, sSDSN, sDBDir, sDBName, sMsg)
        sDBName = sDBName.Trim
        sDBDir = sDBDir.Trim
        sMsg = sMsg.Trim

        If rtn = 0 Then
            gs_ConnectString = sSDSN.Trim()
            gs_InitialCatalog = strDataFileName
            gs_ServerName = strServerName
        End If
    End Sub

    ''' <summary>
    ''' Switches to a sample Jet company file using a ready-made connection string and path, without
    ''' calling GetDBConnectString. Returns 0 after updating the globals and registry, or 2 after
    ''' showing a message.
    ''' </summary>
    Public Function fp_OpenSampleDatabase(ByVal strConn As String, ByVal strDBPath As String) As Integer

        ' The existence test checks the current gs_DBDir before it is replaced by strDBPath, and
        ' the not-found message also shows that current value.
        If System.IO.File.Exists(gs_DBDir) Then
            gs_ConnectString = strConn.Trim()
            gs_DBDir = strDBPath.Trim
            gs_DBDir = gs_DBDir.Replace(Chr(0), "")
            gs_directory = IO.Path.GetDirectoryName(gs_DBDir)
            GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "Database", gs_DBDir)
            GetRegistrySettings.gp_WritetoReg("Software\BQE\BQ90", "DataProvider", "JET")
            Return 0
        Else
            MessageBox.Show("The Sample company file " & gs_DBDir & " could not be located.", "Message", MessageBoxButtons.OK)
            Return 2
        End If
    End Function

End Module
