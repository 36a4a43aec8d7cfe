' Shared database plumbing: a single module-level OleDb connection, cnGlobal, is opened on demand
' from gs_ConnectString by gp_cnGlobal, and the invoice-number routines, the version check and the
' report-list import all run their commands through it. fp_checkValidDB points gs_ConnectString at
' a candidate database and reads its version from the Miscellaneous table. On a mismatch it hands
' the database to an external converter through registry values, then reopens cnGlobal and
' re-imports the chart of accounts and the report list. The module also holds per-area permission
' string arrays, the recent-file list in gs_hotfile, and a first-time tip shown before the open
' dialog.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Diagnostics
Imports System.Security.Cryptography
Imports System.Data.DataTable
Imports System.Data.DataView
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports System.Data.OleDb
Partial Module mdlGDatabase

    Public Num_of_open_Cn As Short
    ''' <summary>
    ''' Set from the converter's registry output after a successful conversion of a non-JET
    ''' database.
    ''' </summary>
    Public gs_InitialCatalog As String
    Public gs_DataSource As String

    ''' <summary>
    ''' Equals the upper bound of gi_MainSec, so a loop from 0 to this constant covers every slot of
    ''' that array.
    ''' </summary>
    Public Const GI_TOTAL_SEC_MODULES As Short = 46

    ''' <summary>
    ''' One connection shared by the whole module. Once gp_cnGlobal opens it, it stays open until
    ''' some caller closes it explicitly.
    ''' </summary>
    Public cnGlobal As New OleDbConnection
    Public gs_MainSecurityString As String = ""
    ''' <summary>
    ''' VB array bounds are inclusive, so this array has 47 slots, indexed 0 through 46.
    ''' </summary>
    Public gi_MainSec(46) As String

    'Module security settings
    Public gi_ActivitySec(15) As String
    Public gi_BillingScheduleSec(15) As String
    Public gi_ArchiveRestoreSec(15) As String
    Public gi_BillReviewSec(15) As String
    Public gi_BudgetSec(15) As String
    Public gi_EstimateSec(15) As String
    Public gi_ClientSec(15) As String
    Public gi_CompanySec(15) As String
    ''' <summary>
    ''' Most areas get upper bound 15 (16 slots), while time entry and expense log get 26 (27
    ''' slots). Indexing past an array's own bound throws IndexOutOfRangeException.
    ''' </summary>
    Public gi_TimeEntrySec(26) As String
    Public gi_EmployeeSec(15) As String
    Public gi_ExpLogSec(26) As String
    Public gi_FeeScheduleSec(15) As String
    Public gi_FeeScheduleExpSec(15) As String
    Public gi_InvRevSec(15) As String
    Public gi_PaymentSec(15) As String
    Public gi_PreferencesSec(15) As String
    Public gi_ProjectSec(17) As String
    Public gi_ReportsMenuStandardSec(15) As String
    Public gi_ReportsMenuCustomSec(15) As String
    Public gi_ReportsSec(15) As String
    Public gi_SettingsSec(15) As String
    Public gi_ExpenseCodeSec(15) As String
    Public gi_UtilitiesSec(17) As String
    Public gi_TimerSec(15) As String
    Public gi_ImportSec(15) As String
    Public gi_ExportSec(15) As String
    Public gi_ReminderSec(15) As String
    Public gi_SearchSec(16) As String
    Public gi_SecuritySec(15) As String
    Public gi_VendorSec(15) As String
    Public gi_CustomLabelsSec(15) As String
    Public gi_ProjectControlSec(8) As String
    Public gi_QuickBooksSec(8) As String
    Public gi_DocManagementSec(4) As String
    Public gi_LogViewerSec(5) As String
    Public gi_CurrencyMultiplierSec(5) As String
    Public gi_MessageSec(5) As String
    Public gi_TermsSec(5) As String
    Public gi_RetainerHistorySec(1) As String
    Public gi_AutoCompleteSec(1) As String
    Public gi_CreditMemoSec(5) As String
    Public gi_ProjectJournalSec(5) As String
    Public gi_NavigatorSec(8) As String
    Public gi_PurchaseOrder(6) As String
    Public gi_ChartOfAccounts(5) As String
    Public gi_VendorBillSec(5) As String

    ''' <summary>
    ''' Opens cnGlobal only when OpenCnFlag is True and the connection is currently Closed. Passing
    ''' False does nothing, and an already-open connection is left bound to whatever string it was
    ''' opened with. Changes to gs_ConnectString therefore take effect only after the connection has
    ''' been closed.
    ''' </summary>
    Public Sub gp_cnGlobal(ByVal OpenCnFlag As Boolean)

        If OpenCnFlag Then
            If cnGlobal.State = ConnectionState.Closed Then
                With cnGlobal
                    .ConnectionString = gs_ConnectString
                    .Open()
                End With
            End If
        End If

    End Sub


    ''' <summary>
    ''' Resets the message form for a new step: it sets the caption text and the pbconv bar, and
    ''' zeroes the record counter text and the pbProg bar. pbval must lie within pbconv's
    ''' Minimum..Maximum, because a WinForms ProgressBar rejects values outside that range.
    ''' </summary>
    Public Sub gp_SetTopMsgForm(ByRef textcap As String, ByRef pbval As Short)

        With msgForm.DefInstance
            .Text1.Text = textcap
            .pbconv.Value = pbval
            .txtProg.Text = "Records processed: 0/0"
            .pbProg.Value = 0
        End With

    End Sub

    ''' <summary>
    ''' With UpdateType "PROJ" it only records InvNum as the last project ID in settings. Any other
    ''' value stores InvNum as the last invoice number in the Miscellaneous table and mirrors it in
    ''' gs_LastInvNum.
    ''' </summary>
    Sub gp_UpdateInvoiceNum(Optional ByVal UpdateType As String = "INV", Optional ByVal InvNum As String = "")

        Dim MiscSql As String
        Dim MiscCmd As OleDbCommand

        If UpdateType = "PROJ" Then

            gs_LastProjectID = InvNum
            ff_WriteSettings("", "LAST_PROJECTID", gs_LastProjectID)

        Else

            ' The command below is bound to cnGlobal, so the connection must be open before
            ' executing.
            gp_cnGlobal(True)
            MiscSql = "SELECT Count(VersionNum) FROM Miscellaneous;"
            MiscCmd = New OleDbCommand(MiscSql, cnGlobal)

            ' Updates the existing Miscellaneous rows if there are any, otherwise inserts the
            ' first one. The UPDATE has no WHERE clause, so every row receives the same
            ' LastInvNum.
            If MiscCmd.ExecuteScalar <> 0 Then
                MiscSql = "UPDATE Miscellaneous SET LastInvNum = ?"
            Else
                MiscSql = "INSERT INTO Miscellaneous (LastInvNum) VALUES (?)"
            End If

            MiscCmd.CommandText = MiscSql
            ' OleDb binds parameters by position to the "?" markers, not by name. Appending ""
            ' turns a Nothing InvNum into an empty string, which avoids passing a null value.
            MiscCmd.Parameters.AddWithValue("LastInvNum", InvNum & "")

            MiscCmd.ExecuteNonQuery()
            gs_LastInvNum = InvNum
            MiscCmd = Nothing
            gs_LastInvNum = InvNum
        End If

    End Sub
    ''' <summary>
    ''' Loads gs_LastInvNum from Miscellaneous, falling back to "1000", and wraps it through
    ''' gp_AddCurlyBrackets unless it already holds "}". It also makes sure the
    ''' GENERAL/LASTDRAFTINVNUM setting exists, defaulting it to "1000".
    ''' </summary>
    Public Sub gp_GetLastInvNum(ByVal ReadMiscTable As Integer)

        Dim dataCmd As OleDbCommand
        Dim dr As OleDbDataReader

        Dim LastInvNumStr As String

        gp_cnGlobal(True)

        dataCmd = New OleDbCommand("SELECT Miscellaneous.LastInvNum from Miscellaneous", cnGlobal)
        dr = dataCmd.ExecuteReader


        If dr.Read = True Then
            ' The stored value is read only when ReadMiscTable is -1. With any other argument
            ' LastInvNumStr stays Nothing, VB.Trim returns "" for it, and the result below becomes
            ' "1000".
            If ReadMiscTable = -1 Then LastInvNumStr = dr.Item("LastInvNum") & ""

        Else
            gs_LastInvNum = "1000"
        End If
        If VB.Trim(LastInvNumStr) = "" Then LastInvNumStr = "1000"

        gs_LastInvNum = LastInvNumStr



        dr.Close()
        dataCmd = Nothing
        dr = Nothing

        ' A "}" at any position after the first character counts as already bracketed. For
        ' example, "1000" becomes gp_AddCurlyBrackets("1000"), while a value that already contains
        ' "}" is kept unchanged.
        If gs_LastInvNum.IndexOf("}") > 0 Then

        Else
            gs_LastInvNum = gp_AddCurlyBrackets(gs_LastInvNum)
        End If

        Dim actualLastInvNum As String
        actualLastInvNum = "1000"
        actualLastInvNum = gf_GetSettings("GENERAL", "LASTDRAFTINVNUM")

        If actualLastInvNum = "" Then actualLastInvNum = "1000"

        ' Writing the value back persists the "1000" default, so later reads of LASTDRAFTINVNUM
        ' find a stored value.
        ff_WriteSettings("GENERAL", "LASTDRAFTINVNUM", actualLastInvNum)

    End Sub
    ''' <summary>
    ''' Returns 0 when the version matches or conversion succeeds. Other return codes: 1 file in
    ''' use, 2 no Miscellaneous table, 3 bad password, 4 login failed, 5 conversion failed, 6
    ''' conversion aborted, 7 user declined conversion. strConnectionString is ByRef and may come
    ''' back rewritten with a new catalog name or an emptied password.
    ''' </summary>
    Public Function fp_checkValidDB(ByRef strErrDescription As String, ByRef strConnectionString As String, Optional ByVal strDBPath As String = "") As Integer

        'Checks if the database has the same version and throws error when not matched along with version differences...
        Dim checkvalidDBCmd As OleDbCommand
        Dim versionDB As String = String.Empty
        Dim ReturnValue As Integer

        Dim strOldConnectionString As String
        Dim strServerName, strDataBaseName, strPassword, strSQLSAID As String
        ReturnValue = 0

        'Changes due to PRB0028781,open existing BQ8 cnstring to the database
        strOldConnectionString = gs_ConnectString
        ' The candidate string becomes global so gp_cnGlobal opens it. When the version matches,
        ' it is not restored and cnGlobal stays open on the candidate database.
        gs_ConnectString = strConnectionString

' Label targeted by the login-failure retry in the Catch block.
Convert:
        Try

            gp_cnGlobal(True)
            checkvalidDBCmd = New OleDbCommand("Select Miscellaneous.VersionNum From Miscellaneous;", cnGlobal)

            ' A DBNull version skips the conversion path entirely and returns 0.
            If Not IsDBNull(checkvalidDBCmd.ExecuteScalar()) Then
                versionDB = CStr(checkvalidDBCmd.ExecuteScalar())

                ' Any version text other than exactly "9.00" triggers the conversion prompt.
                If versionDB <> "9.00" Then
                    If cnGlobal.State = ConnectionState.Open Then
                        If gs_DataProvider = "SQL" Then
                            Try
                                strServerName = cnGlobal.DataSource
                                strDataBaseName = cnGlobal.Database
                                strSQLSAID = "BillQuickSQL"
                                strPassword = "admin"

                                ' The connection string is split on ";" and each "User ID=" or
                                ' "Password=" piece replaces the defaults. For example, "User
                                ' ID=sa;Password=x" yields strSQLSAID "sa" and strPassword "x". A
                                ' parse error is swallowed and the defaults are kept.
                                Dim connectionStringsplit As String() = gs_ConnectString.Split(";"c)
                                Dim i As Integer

                                For i = 0 To connectionStringsplit.Length() - 1
                                    If connectionStringsplit(i).Contains("User ID=") Then
                                        strSQLSAID = connectionStringsplit(i).Replace("User ID=", "")
                                    End If
                                    If connectionStringsplit(i).Contains("Password=") Then
                                        strPassword = connectionStringsplit(i).Replace("Password=", "")
                                    End If
                                Next


                            Catch ex As Exception
                            End Try
                        End If

                        ' Closed before conversion so the external converter can work on the
                        ' database.
                        cnGlobal.Close()
                    End If
                    ' The previous connection string is restored while the converter runs. On
                    ' success the rewritten candidate string replaces it further down.
                    gs_ConnectString = strOldConnectionString


                    'if the version differs then pop up the conversion wizard to convert the database.

                    Dim strDialogMessage As String
                    strDialogMessage = "BillQuick has detected that your data file needs" & vbCrLf
                    strDialogMessage = strDialogMessage & "to be updated to the current version. BillQuick " & vbCrLf
                    strDialogMessage = strDialogMessage & "cannot open this file unless the file is updated. " & vbCrLf
                    strDialogMessage = strDialogMessage & vbCrLf
                    strDialogMessage = strDialogMessage & "Would you like to update your data file? " & vbCrLf & vbCrLf
                    strDialogMessage = strDialogMessage & strDBPath.Trim() & vbCrLf

                    Dim lngMsgResult As Long
                    lngMsgResult = MsgBox(strDialogMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Question")

                    If lngMsgResult = MsgBoxResult.Yes Then

                        Application.DoEvents()

                        'for vista the backedup database is placed in commin apps data, hance gs_DBDir (a local app data path is not valid)
                        'so we need to update the filetoconvert as the strDBPath in registry. 

                        strDBPath = strDBPath.Trim()

                        ' The converter reads its input from these registry values, so they must
                        ' all be written before the process starts.
                        gp_WritetoReg("software\BQE\BQ90", "FiletoConvert", strDBPath)

                        If gs_DataProvider = "JET" Then

                            gp_WritetoReg("software\BQE\BQ90", "DataProvider", "JET")
                            gp_WritetoReg("software\BQE\BQ90", "Database", strDBPath)

                        Else

                            gp_WritetoReg("software\BQE\BQ90", "DataProvider", gs_DataProvider)
                            gp_WritetoReg("software\BQE\BQ90", "DataSource", strServerName)
                            gp_WritetoReg("software\BQE\BQ90", "InitialCatalog", strDataBaseName)
                            gp_WritetoReg("software\BQE\BQ90", "SQLsaID", strSQLSAID)

                            If strPassword <> "" Then
                                gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", DoEncrypt(strPassword))
                            Else
                                gp_WritetoReg("software\BQE\BQ90", "SQLsaPwd", "")
                            End If

                        End If

                        Dim currentAppPath As String
                        currentAppPath = AppPath

                        ' Runs the converter from the application folder and blocks until it
                        ' exits, so the ConversionResult value read next belongs to this run.
                        Dim execp As Process = Process.Start(IO.Path.Combine(currentAppPath, "BQConvert90.exe"))
                        execp.WaitForExit()
                        execp.Dispose()


                        Dim strConvResult As String
                        strConvResult = gf_GetfromReg("software\BQE\BQ90", "ConversionResult")

                        Application.DoEvents()

                        ' "Failed" and "Aborted" are the only explicit outcomes. Any other result
                        ' value, including empty, is treated as success.
                        Select Case strConvResult
                            Case "Failed" 'OWNERSHIPPROBLEM :
                                MsgBox("Database Conversion Failed Please contact your Software vendor", MsgBoxStyle.Exclamation, "Conversion Failure")

                                ReturnValue = 5
                                strErrDescription = "Database Conversion failed"

                            Case "Aborted" 'USER PRESSED CANCEL OR ABORTED
                                MsgBox("Database Conversion was aborted", MsgBoxStyle.Exclamation, "Conversion Aborted")
                                ReturnValue = 6
                                strErrDescription = "Database Conversion was aborted"
                                fp_checkValidDB = ReturnValue
                                Exit Function

                            Case Else 'SPLIT THE STRING
                                'IF SUCCESSFULLY CONVERTED SET THE REGISTRY DB SETTING TO NEW PATH AS RETURNED BY CONVERT PROGRAM

                                'Bringing the code from BQ8 which was required for other provides apart from JET

                                If gs_DataProvider <> "JET" Then


                                    gs_InitialCatalog = gf_GetfromReg("software\BQE\BQ90", "InitialCatalog")
                                    Dim strReplaceInConnStr As String

                                    ' The old catalog name in the connection string is swapped for
                                    ' the one the converter reported. For example, "Initial
                                    ' Catalog=Firm" becomes "Initial Catalog=Firm2" when the
                                    ' registry holds "Firm2". MySQL and Oracle strings keep the
                                    ' name under "Data Source=" instead.
                                    If gs_DataProvider = "SQL" Or gs_DataProvider = "MSDE" Then
                                        strReplaceInConnStr = "Initial Catalog=" & strDataBaseName
                                        strConnectionString = strConnectionString.Replace(strReplaceInConnStr, "Initial Catalog=" & gs_InitialCatalog)
                                    ElseIf gs_DataProvider = "MYSQL" Or gs_DataProvider = "ORACLE" Then
                                        strReplaceInConnStr = "Data Source=" & strDataBaseName
                                        strConnectionString = strConnectionString.Replace(strReplaceInConnStr, "Data Source=" & gs_InitialCatalog)

                                    End If

                                    gs_ConnectString = strConnectionString

                                End If

                                'reset to original connection string for other cns
                                gs_ConnectString = strConnectionString

                                ' Reopens the shared connection on the converted database; both
                                ' imports below run against it.
                                gp_cnGlobal(True)

                                fp_ImportChartOfAccounts()
                                gp_ImportReportList()


                                ReturnValue = 0 'SUCESSFULLY CONVERTED
                        End Select
                    Else

                        ' Declining leaves the database unopened and returns 7 without touching
                        ' the connection again.
                        ReturnValue = 7 'USER CLICKED NO
                    End If
                    fp_checkValidDB = ReturnValue
                    Exit Function
                End If
            End If

            checkvalidDBCmd = Nothing
            fp_checkValidDB = ReturnValue
            Exit Function

        Catch ex As Exception

            ' Closing here means a later gp_cnGlobal call reopens the connection with the current
            ' gs_ConnectString.
            If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()

            ' Errors are classified by exact message text, so codes 1 to 3 apply only when the
            ' provider's wording matches these strings. Code 3 does not fill strErrDescription.
            If ex.Message.Trim = "Could not use ''; file already in use." Then
                strErrDescription = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
                ReturnValue = 1
            ElseIf ex.Message.Trim = "The Microsoft Jet database engine cannot find the input table or query 'Miscellaneous'.  Make sure it exists and that its name is spelled correctly." Then
                ReturnValue = 2
                strErrDescription = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
            ElseIf ex.Message.Trim = "Not a valid password." Then
                ReturnValue = 3
            ElseIf ex.Message.StartsWith("Login failed for user", StringComparison.Ordinal) Then
                'try another sa password [blank], which is the default option in DOM site of BQ 7.2

                If InStr(1, strConnectionString, "Password=admin") > 0 Then
                    ' Removing the password text means a second login failure no longer matches
                    ' the condition, so the retry through Convert runs at most once before
                    ' returning 4.
                    strConnectionString = strConnectionString.Replace("Password=admin", "Password=")
                    gs_ConnectString = strConnectionString

                    GoTo Convert

                Else
                    ReturnValue = 4
                    strErrDescription = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf

                End If


            End If
            fp_checkValidDB = ReturnValue
            Exit Function

        End Try

        Exit Function

    End Function
    ''' <summary>
    ''' Replaces the system entries of the ReportList table with the rows from the Activity.cdb
    ''' catalog that sits beside the executable. Errors are passed to gp_ExceptionHandler instead of
    ''' being raised to the caller.
    ''' </summary>
    Public Sub gp_ImportReportList()
        Dim cb As System.Data.OleDb.OleDbCommandBuilder
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim cn As System.Data.OleDb.OleDbConnection
        Dim ds As System.Data.DataSet
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim r As DataRow
        Dim strReportFile As String
        Dim strConnection, strQuery As String

        Try

            ' Deleting first means the catalog rows added below take the place of the old system
            ' entries rather than sitting beside them.
            strQuery = "DELETE FROM ReportList WHERE isSystemReport = -1;"

            gf_ExecuteQuery(strQuery, Nothing)

            'Get data from the report catalog file

            ds = New System.Data.DataSet
            ' AppPath is a shared value, and it is reset here to the executable's folder as a side
            ' effect.
            AppPath = IO.Path.GetDirectoryName(Application.ExecutablePath)
            strReportFile = AppPath & "\Activity.cdb"

            ' The catalog is opened as a Jet 4.0 file on its own connection, separate from
            ' cnGlobal.
            strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strReportFile & ""

            cn = New System.Data.OleDb.OleDbConnection(strConnection)
            cn.Open()

            cm = New System.Data.OleDb.OleDbCommand("SELECT ReportList.* FROM ReportList;", cn)
            dr = cm.ExecuteReader

            'Write data to the database table
            da = New System.Data.OleDb.OleDbDataAdapter("SELECT ReportList.* FROM ReportList;", cnGlobal)
            ' Fill opens cnGlobal itself if it is closed and leaves it in its original state. The
            ' table then holds the remaining rows plus the new ones added below.
            da.Fill(ds, "ReportList")
            ' The command builder generates the INSERT command that da.Update uses for rows added
            ' to the DataTable.
            cb = New System.Data.OleDb.OleDbCommandBuilder(da)

            Application.DoEvents()

            Do While dr.Read
                r = ds.Tables("ReportList").NewRow

                r("ReportID") = dr.Item("ReportID")
                r("ReportName") = dr.Item("ReportName") & ""
                r("ReportFileName") = dr.Item("ReportFileName") & ""
                r("isSystemReport") = dr.Item("isSystemReport") & ""
                r("ReportGroup") = dr.Item("ReportGroup") & ""
                ' Every imported row is stamped with the current time converted to UTC.
                r("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)

                ds.Tables("ReportList").Rows.Add(r)
            Loop
            dr.Close()
            Application.DoEvents()
            ' Only rows added in the loop are in the Added state, so Update sends an INSERT for
            ' each of them.
            da.Update(ds.Tables("ReportList"))

            cm.Dispose()
            cn.Close()
            da.Dispose()
            cb.Dispose()


        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)

        Finally
            ' Guarantees that the reader and the catalog connection are released even when the
            ' import fails partway.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Keeps a four-entry most-recent list of JET database paths in gs_hotfile(1..4), with gs_DBDir
    ''' moved to slot 1, and saves it to HOT_FILE1..HOT_FILE4. Other providers and an empty gs_DBDir
    ''' leave the list untouched.
    ''' </summary>
    Public Sub fp_writeHotList()

        Dim i As Integer
        Dim Move As Integer
        Dim Hotfile(4) As String

        If gs_DataProvider = "JET" Then
            If gs_DBDir = "" Then Return

            ' Errors from here on are ignored, including a missing or short gs_hotfile array.
            On Error Resume Next

            'Reorganize WindowFile list:
            For i = 1 To 4
                ' Matching is case-insensitive after trimming. The loop exits with i at the
                ' matching slot; with no match it ends with i = 5 and Move still 0.
                If String.Compare(gs_hotfile(i).Trim(), gs_DBDir.Trim(), True) = 0 Then
                    Move = -1
                    Exit For
                End If

            Next i

            ' Entries above the match shift down by one and the match moves to the top. For
            ' example, A,B,C,D opened at C gives C,A,B,D. A match in slot 1 needs no change.
            If Move = -1 Then
                'Move dbs due to fact that last db from window menu was selected
                Select Case i

                    Case 2
                        gs_hotfile(2) = gs_hotfile(1)
                        gs_hotfile(1) = Trim(gs_DBDir)

                    Case 3
                        gs_hotfile(3) = gs_hotfile(2)
                        gs_hotfile(2) = gs_hotfile(1)
                        gs_hotfile(1) = Trim(gs_DBDir)

                    Case 4
                        gs_hotfile(4) = gs_hotfile(3)
                        gs_hotfile(3) = gs_hotfile(2)
                        gs_hotfile(2) = gs_hotfile(1)
                        gs_hotfile(1) = Trim(gs_DBDir)
                End Select

            Else

                'Move new db to number 1
                gs_hotfile(4) = gs_hotfile(3)
                ' A path not in the list pushes everything down and drops the old slot 4. For
                ' example, A,B,C,D plus E gives E,A,B,C.
                gs_hotfile(3) = gs_hotfile(2)
                gs_hotfile(2) = gs_hotfile(1)
                gs_hotfile(1) = Trim(gs_DBDir)

            End If

            ' Appending "" stores unused Nothing slots as empty strings.
            gp_SetRegistryPrefs("GENERAL", "HOT_FILE1", gs_hotfile(1) & "")
            gp_SetRegistryPrefs("GENERAL", "HOT_FILE2", gs_hotfile(2) & "")
            gp_SetRegistryPrefs("GENERAL", "HOT_FILE3", gs_hotfile(3) & "")
            gp_SetRegistryPrefs("GENERAL", "HOT_FILE4", gs_hotfile(4) & "")

        End If


    End Sub
    ''' <summary>
    ''' Shows a one-time tip for the MSDE, SQL, MYSQL and ORACLE providers, then returns
    ''' fp_openDialog's result for the same sender. If an exception occurs, it is reported and the
    ''' function returns its default of 0.
    ''' </summary>
    Public Function fp_openDB(ByVal sender As String) As Integer

        Dim FirstTime As String
        Dim message As String

        Cursor.Current = Cursors.WaitCursor

        Try

            FirstTime = ""

            Select Case sender

                Case "MSDE"
                    FirstTime = gf_GetfromReg("Software\BQE\BQ90", "OpenMSDEFirstTime")

                Case "SQL"
                    FirstTime = gf_GetfromReg("Software\BQE\BQ90", "OpenSQLFirstTime")

                Case "MYSQL"
                    FirstTime = gf_GetfromReg("Software\BQE\BQ90", "OpenMYSQLFirstTime")

                Case "ORACLE"
                    FirstTime = gf_GetfromReg("Software\BQE\BQ90", "OpenORACLEFirstTime")

            End Select

            ' Any stored value other than "0", including a missing one, counts as the first time.
            ' The flag is written as "0" before the tip appears, so later calls for that provider
            ' skip it.
            If FirstTime <> "0" Then

                Select Case sender

                    Case "MSDE"
                        gp_WritetoReg("software\BQE\BQ90", "OpenMSDEFirstTime", "0")
                    Case "SQL"
                        gp_WritetoReg("software\BQE\BQ90", "OpenSQLFirstTime", "0")

                    Case "MYSQL"
                        gp_WritetoReg("software\BQE\BQ90", "OpenMYSQLFirstTime", "0")

                    Case "ORACLE"
                        gp_WritetoReg("software\BQE\BQ90", "OpenORACLEFirstTime", "0")

                End Select

                message = "You are opening BillQuick " & sender & " Database for the first time." & vbLf
                message = message & "It is recommended that you review the help file's 'BillQuick " & vbLf
                message = message & "Enterprise' Section prior to using " & sender & " features of this product." & vbLf & vbLf

                MessageBox.Show(message, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            ' The dialog runs with the wait cursor still set, and the cursor is reset only in
            ' Finally.
            fp_openDB = fp_openDialog(sender)

        Catch e As Exception

            gp_ExceptionHandler(e, False, True)

        Finally
            ' Runs after both success and failure, so the cursor never stays as the wait cursor.
            Cursor.Current = Cursors.Default

        End Try

    End Function


End Module
