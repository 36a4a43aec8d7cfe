#Region "Options"
Option Explicit On
#End Region
Imports System.Data
Imports System.Data.sqlclient
Imports System.Data.OleDb
Imports System.Security.Cryptography

Partial Module mdlGDatabase

#Region "BQAdminWizard Procedures"


    Public Sub gp_SetLstGroup(ByVal pID As String, ByVal TableName As String, _
                              ByRef lstGroups As System.Windows.Forms.CheckedListBox)
        Dim lngCnt As Short
        Dim dtaDataAdapter As OleDbDataAdapter = Nothing
        Dim strCnt As Short
        Dim cmdCommandBuilder As OleDbCommandBuilder = Nothing
        Dim cmdCommandObj As OleDbCommand = Nothing
        Dim trnGroups As OleDbTransaction = Nothing

        Dim day As DataRow
        Dim daySet As DataSet = New DataSet

        ' Index of the last item. An empty list gives -1, so the loops never run. Short limits the
        ' list to 32767 items.
        strCnt = CShort(lstGroups.Items.Count - 1)

        Try
            'delete table values
            Dim pFieldName As String
            Dim strSearchString As String
            Dim pGroup As String

            ' The delete and the inserts run in one transaction, so a failure keeps the groups.
            trnGroups = cnGlobal.BeginTransaction()
            Select Case TableName.ToUpper
                Case "PROJECT"

                    '-- new project group
                    pFieldName = "PGID"
                    ' Existing memberships are cleared and then rebuilt from the checked items.
                    ' ALL rows are kept here and skipped in the loop below, so they are never
                    ' removed or duplicated. The delete runs at once on cnGlobal, ahead of the
                    ' later Update and in the same transaction.
                    strSearchString = "DELETE FROM ProjectGroupDetail where ProjectID = ? AND PGID <> 'ALL';"
                    cmdCommandObj = New OleDbCommand(strSearchString, cnGlobal, trnGroups)
                    cmdCommandObj.Parameters.AddWithValue("@ID", If(pID, ""))
                    cmdCommandObj.ExecuteNonQuery()

                    ' 1=2 matches no rows, so Fill only brings in the column schema. The command
                    ' builder then derives the INSERT from it, and every row added later is new.
                    strSearchString = "SELECT ProjectGroupDetail.* FROM  ProjectGroupDetail where 1=2;"
                    'Init data adapter
                    dtaDataAdapter = New OleDbDataAdapter(New OleDbCommand(strSearchString, cnGlobal, trnGroups))
                    'Build update, delete, and insert commands
                    cmdCommandBuilder = New OleDbCommandBuilder(dtaDataAdapter)
                    'Get the schema of the table
                    dtaDataAdapter.Fill(daySet, "tblPGD")

                    For lngCnt = 0 To strCnt
                        If lstGroups.GetItemCheckState(lngCnt) = CheckState.Checked Then

                            ' The group ID is the text between the last "(" and the last ")" of
                            ' the item, so "Design (old) (DSN)" gives "DSN". Text without parentheses
                            ' makes Substring throw, which ends the sub through the catch, where
                            ' the delete above is undone.
                            pGroup = lstGroups.GetItemText(lstGroups.Items(lngCnt)).Substring(lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf("(") + 1, lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf(")") - (lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf("(") + 1))
                            If pGroup <> "ALL" Then
                                day = daySet.Tables("tblPGD").NewRow
                                day("PGDetailID") = System.Guid.NewGuid
                                day("ProjectID") = pID
                                day("PGID") = pGroup
                                daySet.Tables("tblPGD").Rows.Add(day)
                            End If
                        End If
                    Next

                Case "CLIENT"

                    '-- client group
                    pFieldName = "CGID"
                    strSearchString = "DELETE FROM ClientGroupDetail where ClientID = ? AND CGID <> 'ALL';"
                    cmdCommandObj = New OleDbCommand(strSearchString, cnGlobal, trnGroups)
                    cmdCommandObj.Parameters.AddWithValue("@ID", If(pID, ""))
                    cmdCommandObj.ExecuteNonQuery()

                    strSearchString = "SELECT ClientGroupDetail.* FROM  ClientGroupDetail where 1=2;"
                    'Init data adapter
                    dtaDataAdapter = New OleDbDataAdapter(New OleDbCommand(strSearchString, cnGlobal, trnGroups))
                    'Build update, delete, and insert commands
                    cmdCommandBuilder = New OleDbCommandBuilder(dtaDataAdapter)
                    'Get the schema of the table
                    dtaDataAdapter.Fill(daySet, "tblPGD")

                    For lngCnt = 0 To strCnt
                        If lstGroups.GetItemCheckState(lngCnt) = CheckState.Checked Then

                            pGroup = lstGroups.GetItemText(lstGroups.Items(lngCnt)).Substring(lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf("(") + 1, lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf(")") - (lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf("(") + 1))
                            If pGroup <> "ALL" Then
                                day = daySet.Tables("tblPGD").NewRow
                                day("CGDetailID") = System.Guid.NewGuid
                                day("ClientID") = pID
                                day("CGID") = pGroup
                                daySet.Tables("tblPGD").Rows.Add(day)
                            End If
                        End If
                    Next

                ' Vendors share the employee group tables. Both ALL and ALL V memberships survive
                ' the delete and are skipped when inserting.
                Case "EMPLOYEE", "VENDOR"

                    '-- employee group
                    pFieldName = "EGID"
                    strSearchString = "DELETE FROM EmployeeGroupDetail where EmployeeID = ? AND EGID <> 'ALL' AND EGID <> 'ALL V';"
                    cmdCommandObj = New OleDbCommand(strSearchString, cnGlobal, trnGroups)
                    cmdCommandObj.Parameters.AddWithValue("@ID", If(pID, ""))
                    cmdCommandObj.ExecuteNonQuery()

                    strSearchString = "SELECT EmployeeGroupDetail.* FROM  EmployeeGroupDetail where 1=2;"
                    'Init data adapter
                    dtaDataAdapter = New OleDbDataAdapter(New OleDbCommand(strSearchString, cnGlobal, trnGroups))
                    'Build update, delete, and insert commands
                    cmdCommandBuilder = New OleDbCommandBuilder(dtaDataAdapter)
                    'Get the schema of the table
                    dtaDataAdapter.Fill(daySet, "tblPGD")

                    For lngCnt = 0 To strCnt
                        If lstGroups.GetItemCheckState(lngCnt) = CheckState.Checked Then

                            pGroup = lstGroups.GetItemText(lstGroups.Items(lngCnt)).Substring(lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf("(") + 1, lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf(")") - (lstGroups.GetItemText(lstGroups.Items(lngCnt)).LastIndexOf("(") + 1))
                            If pGroup <> "ALL" And pGroup <> "ALL V" Then
                                day = daySet.Tables("tblPGD").NewRow
                                day("EGDetailID") = System.Guid.NewGuid
                                day("EmployeeID") = pID
                                day("EGID") = pGroup
                                daySet.Tables("tblPGD").Rows.Add(day)
                            End If
                        End If
                    Next

            End Select


            ' Update only runs when something was checked. An unmatched TableName leaves the
            ' adapter as Nothing, but it also adds no rows, so this branch is not reached.
            If daySet.HasChanges(DataRowState.Added) Then
                dtaDataAdapter.Update(daySet, "tblPGD")
            End If
            trnGroups.Commit()

        Catch oExcept As Exception

            ' The delete is undone and the failure shown.
            If trnGroups IsNot Nothing Then trnGroups.Rollback()
            gp_ExceptionHandler(oExcept, False, True)
            Exit Sub
        Finally

            If Not cmdCommandObj Is Nothing Then cmdCommandObj.Dispose()
            cmdCommandObj = Nothing

            If Not dtaDataAdapter Is Nothing Then dtaDataAdapter.Dispose()
            dtaDataAdapter = Nothing

            If Not cmdCommandBuilder Is Nothing Then cmdCommandBuilder.Dispose()
            cmdCommandBuilder = Nothing

            daySet.Dispose()
            daySet = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Returns the result of fp_OpenSampleDatabase, or 2 if anything throws. The global connection
    ''' settings are overwritten before the open is attempted.
    ''' </summary>
    Public Function gf_OpenSampleCompanyFile(ByVal pstrSampleCompanyFile As String) As Integer
        Dim strProviderString As String

        Try
            'Open the sample company database
            strProviderString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=<DATAFILE>;Jet OLEDB:Database Password=admin;"
            ' A Nothing argument throws here and returns 2. Only blank input is trimmed; a named
            ' sample with surrounding spaces falls through to Case Else.
            If pstrSampleCompanyFile.Trim <> "" Then
                Select Case pstrSampleCompanyFile.ToUpper

                    ' Both the sample names and the menu item names are accepted. Unknown names
                    ' use the default sample file.
                    Case "ARCHITECTURAL", "ENGINEERING", "SERVICE", "MNUOPENARCSAMPLE"

                        strProviderString = Replace(strProviderString, "<DATAFILE>", AppPath & "\Sample_Datafile2008.mdb")
                        gs_DBDir = AppPath & "\Sample_Datafile2008.mdb"

                    Case "ACCOUNTING", "MNUOPENACCSAMPLE"

                        strProviderString = Replace(strProviderString, "<DATAFILE>", AppPath & "\Sample_Datafile2008_Accounting.mdb")
                        gs_DBDir = AppPath & "\Sample_Datafile2008_Accounting.mdb"

                    Case "CONSULTING", "MNUOPENCONSAMPLE"

                        strProviderString = Replace(strProviderString, "<DATAFILE>", AppPath & "\Sample_Datafile2008_Consulting.mdb")
                        gs_DBDir = AppPath & "\Sample_Datafile2008_Consulting.mdb"

                    Case "LEGAL", "MNUOPENLEGSAMPLE"

                        strProviderString = Replace(strProviderString, "<DATAFILE>", AppPath & "\Sample_Datafile2008_Legal.mdb")
                        gs_DBDir = AppPath & "\Sample_Datafile2008_Legal.mdb"

                    Case Else

                        strProviderString = Replace(strProviderString, "<DATAFILE>", AppPath & "\Sample_Datafile2008.mdb")
                        gs_DBDir = AppPath & "\Sample_Datafile2008.mdb"

                End Select
            Else
                'Blank Sample specified, use default

                strProviderString = Replace(strProviderString, "<DATAFILE>", AppPath & "\Sample_Datafile2008.mdb")
                gs_DBDir = AppPath & "\Sample_Datafile2008.mdb"

            End If


            'Set a global connection string and move on
            gs_ConnectString = strProviderString

            gs_DataProvider = "JET"

            ' This must match the database password embedded in strProviderString above.
            gs_DBPwd = "admin"

            'Open the database
            gf_OpenSampleCompanyFile = fp_OpenSampleDatabase(gs_ConnectString, gs_DBDir)

            Exit Function
        Catch oExcept As Exception

            gf_OpenSampleCompanyFile = 2

        Finally

        End Try

    End Function
#End Region
#Region "BQActivityWizard Procedures"

    ''' <summary>
    ''' Version text containing "Desktop" or "Express" is reported as MSDE, and any other text as
    ''' SQL. An empty result leaves strValue unassigned, so Nothing is returned.
    ''' </summary>
    Public Function gf_GetSQLFlavor(ByRef pCN As OleDbConnection) As String

        Dim strValue As String
        Dim strResult As String = ""
        Dim strSQL As String = "SELECT @@version"

        strResult = gf_ExecuteQueryScalar(strSQL, pCN)

        If strResult <> "" Then
            If strResult.IndexOf("Desktop") >= 0 Or strResult.IndexOf("Express") >= 0 Then
                strValue = "MSDE"
            Else
                strValue = "SQL"
            End If
        End If

        Return strValue

    End Function

    ''' <summary>
    ''' Copies every CurrencyBank row from Activity.cdb into CurrencyMultiplier. Each row gets a
    ''' fresh GUID and existing rows are left unchanged, so a second run adds another full copy.
    ''' </summary>
    Public Sub fp_ImportCurrencyMultipliers()
        Try
            Dim accessCN As OleDbConnection 'Microsoft Access database.
            Dim daMultiplier As OleDbDataAdapter 'OleDbDataAdapter generates a db query and fills a dataset.
            Dim mDataSet As DataSet = New DataSet 'Place to store the results.
            ' This sets the global AppPath as a side effect, as the folder part of the executable
            ' path.
            mdlGDecl.AppPath = IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim cmdOleDb As OleDbCommand
            Dim rdrOleDb As OleDbDataReader
            Dim cmdCommandBuilder As OleDbCommandBuilder
            Dim strActivityAccessFile As String = mdlGDecl.AppPath & "\Activity.cdb"
            Dim mDataRow As DataRow

            'Connection string for the Activity database.
            'Make sure this string is in one complete line of code.
            Dim gs_AccessConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strActivityAccessFile & ""

            'Open the Microsoft Access database.
            accessCN = New OleDbConnection(gs_AccessConnection)
            accessCN.Open()

            'Retrieve data from Access database.
            cmdOleDb = New OleDbCommand("SELECT CurrencyBank.* FROM CurrencyBank;", accessCN)
            ' The reader holds the Access connection open. The SQL side uses cnGlobal, so the Fill
            ' below does not conflict with it.
            rdrOleDb = cmdOleDb.ExecuteReader

            'Query SQL database.
            daMultiplier = New OleDbDataAdapter("SELECT CurrencyMultiplier.* FROM CurrencyMultiplier;", cnGlobal)

            'Fill the dataset with tables.
            daMultiplier.Fill(mDataSet, "CurrencyMultiplier")

            'Get the schema of the table.
            cmdCommandBuilder = New OleDbCommandBuilder(daMultiplier)
            ' This lets the UI repaint during a long import. Pending user input is also processed
            ' at this point.
            Application.DoEvents()

            'Add values into the SQL database from the reader with which we read the Access database.
            Do While rdrOleDb.Read()

                mDataRow = mDataSet.Tables("CurrencyMultiplier").NewRow 'NewRow gives us a DataRow.

                mDataRow("CurrencyID") = System.Guid.NewGuid
                ' Appending "" turns DBNull into an empty string, so missing source values never
                ' reach the row as DBNull. Non-text values are passed as text and converted by the
                ' column type.
                mDataRow("Country") = rdrOleDb("Country") & ""
                mDataRow("CurrentMultiplier") = rdrOleDb("CurrentMultiplier") & ""
                mDataRow("CurrencySymbol") = rdrOleDb("CurrencySymbol") & ""
                mDataRow("DecimalChar") = rdrOleDb("DecimalChar") & ""
                mDataRow("SeparatorChar") = rdrOleDb("SeparatorChar") & ""
                ' The timestamp is stored in UTC, not local time.
                mDataRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)

                'Add the row to the table.
                mDataSet.Tables("CurrencyMultiplier").Rows.Add(mDataRow)
            Loop

            'In the end, close the access reader because it is done.
            rdrOleDb.Close()
            Application.DoEvents()

            'Push these changes to the SQL database.
            daMultiplier.Update(mDataSet.Tables("CurrencyMultiplier"))

            'Dispose of the command object.
            cmdOleDb.Dispose()

            'Close the connection to the Access database.
            accessCN.Close()

            'Dispose of the data adapters and builders
            daMultiplier.Dispose()
            cmdCommandBuilder.Dispose()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the currency import, except the AccountTypeID values are copied from the source
    ''' rather than generated. Rows are added on top of whatever AccountTypeList already holds.
    ''' </summary>
    Public Sub fp_ImportChartOfAccounts()
        Try
            Dim accessCN As OleDbConnection 'Microsoft Access database.
            Dim daAccountType As OleDbDataAdapter 'OleDbDataAdapter generates a db query and fills a dataset.
            Dim mDataSet As DataSet = New DataSet 'Place to store the results.
            mdlGDecl.AppPath = IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim cmdOleDb As OleDbCommand
            Dim rdrOleDb As OleDbDataReader
            Dim cmdCommandBuilder As OleDbCommandBuilder
            Dim strActivityAccessFile As String = mdlGDecl.AppPath & "\Activity.cdb"
            Dim mDataRow As DataRow

            'Connection string for the Activity database.
            'Make sure this string is in one complete line of code.
            Dim gs_AccessConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strActivityAccessFile & ""

            'Open the Microsoft Access database.
            accessCN = New OleDbConnection(gs_AccessConnection)
            accessCN.Open()

            'Retrieve data from Access database.
            cmdOleDb = New OleDbCommand("SELECT ChartOfAccounts.* FROM ChartOfAccounts;", accessCN)
            rdrOleDb = cmdOleDb.ExecuteReader

            'Query SQL database.
            daAccountType = New OleDbDataAdapter("SELECT AccountTypeList.* FROM AccountTypeList;", cnGlobal)

            'Fill the dataset with tables.
            daAccountType.Fill(mDataSet, "AccountTypeList")

            'Get the schema of the table.
            cmdCommandBuilder = New OleDbCommandBuilder(daAccountType)
            Application.DoEvents()

            'Add values into the SQL database from the reader with which we read the Access database.
            Do While rdrOleDb.Read()

                mDataRow = mDataSet.Tables("AccountTypeList").NewRow 'NewRow gives us a DataRow.

                ' Appending "" turns DBNull into an empty string.
                mDataRow("AccountTypeID") = rdrOleDb("AccountTypeID") & ""
                mDataRow("AccountTypeName") = rdrOleDb("AccountTypeName") & ""

                mDataSet.Tables("AccountTypeList").Rows.Add(mDataRow)

            Loop

            'In the end, close the access reader because it is done.
            rdrOleDb.Close()
            Application.DoEvents()

            'Push these changes to the SQL database.
            daAccountType.Update(mDataSet.Tables("AccountTypeList"))

            'Dispose of the command object.
            cmdOleDb.Dispose()

            'Close the connection to the Access database.
            accessCN.Close()


            'Dispose of the data adapters and builders
            daAccountType.Dispose()
            cmdCommandBuilder.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Creates two logins, each mapped to a user in the current database of cn with the db_owner
    ''' role. Steps must stay in order: login, then user, then role membership.
    ''' </summary>
    Public Sub gf_CreateSQLAccounts(ByRef cn As OleDbConnection)
        Dim sSQL As String

        ' Each statement still runs when an earlier one fails, for example because a login or user
        ' already exists. Calling this again is therefore harmless, but no failure is reported.
        On Error Resume Next

        ' With CHECK_POLICY and CHECK_EXPIRATION off, the password is not tested against Windows
        ' policy and never expires.
        sSQL = "CREATE LOGIN [BillQuickSQL] WITH PASSWORD=N'admin', "
        sSQL &= "DEFAULT_DATABASE=[master], CHECK_EXPIRATION=OFF, CHECK_POLICY=OFF "
        gf_ExecuteQuery(sSQL, cn)

        ' The user is created in the database cn is currently using, not in the login's default
        ' database.
        sSQL = "CREATE USER [BillQuickSQL] FOR LOGIN [BillQuickSQL] "
        gf_ExecuteQuery(sSQL, cn)

        sSQL = "EXEC sp_addrolemember N'db_owner', N'BillQuickSQL'"
        gf_ExecuteQuery(sSQL, cn)

        sSQL = "CREATE LOGIN [BillQuickGuest] WITH PASSWORD=N'Guest', "
        sSQL &= "DEFAULT_DATABASE=[master], CHECK_EXPIRATION=OFF, CHECK_POLICY=OFF "
        gf_ExecuteQuery(sSQL, cn)

        sSQL = "CREATE USER [BillQuickGuest] FOR LOGIN [BillQuickGuest] "
        gf_ExecuteQuery(sSQL, cn)

        sSQL = "EXEC sp_addrolemember N'db_owner', N'BillQuickGuest'"
        gf_ExecuteQuery(sSQL, cn)

    End Sub

End Module
