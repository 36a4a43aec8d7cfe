' Copies the chart of accounts in both directions between the ODBC source (myODBCConn) and the
' AccountList table on the shared OleDb connection (cnGlobal), both inherited from BQMYOBMain.
' GetAccounts reads the ODBC Accounts table, converts each account number and type, and inserts or
' updates AccountList rows keyed by MYOBLinkID. SendAccounts reads AccountList, builds a prefixed
' number of up to five characters and inserts one Import_Accounts row per account. It then writes
' the new ODBC AccountID back into MYOBLinkID. That column is the shared state that lets later
' runs in either direction tell new accounts from existing ones.
Imports System.Data.OleDb

Namespace BQAccounts

Public Class clsBQAccounts
    Inherits BQMYOBIntegration90.BQMYOBMain

    ''' <summary>
    ''' With an empty CheckID it runs as a batch: it drives objProg, honours the ACCOUNTS_GET_DONOT
    ''' setting, uses the saved get filter and stamps MYOB_ACCOUNTS_LASTGET at the end. With a
    ''' CheckID it fetches only that AccountNumber and never touches objProg, so objProg may then be
    ''' Nothing. Any exception ends the whole run, is written to the log file and leaves the
    ''' timestamp unset.
    ''' </summary>
    Public Sub GetAccounts(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")

        Dim sAccountNumber As String
        Dim sBQNumber As String
        Dim sAccountName As String
        Dim sAccountTypeID As String
        Dim sAccountType As String
        Dim sLastTransDate As String
        Dim dtReceive As DataTable
        Dim sActive As String
        Dim sSQL As String
        Dim sFilter As String
        Dim sOverWrite As String
        Dim sAction As String
        Dim scurrency As String
        Dim scode As String

        Dim i As Integer

        Dim sBankBranch As String
        Dim sbIsinActive As String
        Dim sbBankAccount As String
        Dim sbAccountname As String
        Dim sbSubAccountClassificationID As String
        Dim sbSubAccountType As String
        Dim sbBankBalance As String

        Try

            'If is for a single update, then don't show the GUI elements.
            'This is needed so we can call the Accounts sync routine as
            'a stand-alone.
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Accounts"
                Application.DoEvents()

                ' The setting is compared with the string "True", so any other stored value,
                ' including the default "0", lets the batch run.
                If gf_GetSettings("MYOB", "ACCOUNTS_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If

            ' Only the value "1" changes behaviour below, where it skips accounts that are already
            ' linked; the default "3" and any other value let them be updated.
            sOverWrite = gf_GetSettings("MYOB", "ACCOUNTS_GET_OVERWRITE", cnGlobal, "3")

            sSQL = "SELECT * FROM Accounts "

            'build the filter string
            If CheckID = "" Then
                ' In batch mode the WHERE clause comes from the saved get filter for ACCOUNTS; an
                ' empty filter adds no WHERE and selects every account.
                sFilter = gf_BuildGetFilterString("ACCOUNTS", cnGlobal)
            Else
                ' Single quotes are doubled so the ID can sit inside the literal; the value is
                ' matched against the source AccountNumber, e.g. "1-1100", not against the
                ' converted local number.
                sFilter = " AccountNumber='" & CheckID.Replace("'", "''") & "'"
            End If

            If sFilter <> "" Then
                sSQL = sSQL & " WHERE (" & sFilter & ")"
            End If

            sSQL = sSQL & ";"
            ' A Nothing result ends the method quietly, without the timestamp being written.
            dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL, 0, 10, 500000, True)

            'exit if there are no records
            If dtReceive Is Nothing Then
                Exit Sub
            End If

            If CheckID = "" Then
                ' The maximum counts every row, including rows skipped later, so the bar still
                ' reaches its end.
                objProg.prgBar.Maximum = dtReceive.Rows.Count
            End If

            For i = 0 To dtReceive.Rows.Count - 1

                'write it to the screen
                If CheckID = "" Then
                    objProg.lblProgress.Text = "Receiving Accounts " & (i + 1).ToString & " of " & dtReceive.Rows.Count.ToString
                    objProg.prgBar.Value = i + 1
                    Application.DoEvents()
                    ' DoEvents lets the form handle the cancel button, which sets CancelStatus. A
                    ' confirmed cancel sets the shared MYOBSyncCancelPressed flag and returns
                    ' before the timestamp. A refusal clears CancelStatus so the question is not
                    ' asked again on the next row.
                    If objProg.CancelStatus > 0 Then
                        If MessageBox.Show("Are you sure that you want to cancel?", "Alert", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            MYOBSyncCancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If
                End If


                'get the data from MYOB
                sAccountNumber = ""
                sAccountType = ""
                sbAccountname = ""
                scurrency = ""
                sbBankBalance = ""
                scode = ""
                sActive = ""
                sBQNumber = ""
                ' Now is converted to a string and later written as LastUpdated, so each row is
                ' stamped with the time it was processed, not a date from the source.
                sLastTransDate = Now
                sbSubAccountType = ""
                sbSubAccountClassificationID = ""

                ' The source AccountID is what is stored as MYOBLinkID and used to find the local
                ' row; appending "" turns a DBNull into an empty string.
                sBQNumber = dtReceive.Rows(i).Item("AccountID") & ""
                sAccountNumber = dtReceive.Rows(i).Item("AccountNumber") & ""
                sbAccountname = dtReceive.Rows(i).Item("AccountName") & ""
                sbAccountname = CheckIt(sbAccountname, 50) + ""

                sAccountTypeID = dtReceive.Rows(i).Item("AccountTypeID") & ""
                sbBankBalance = dtReceive.Rows(i).Item("OpeningAccountBalance") & ""
                sbSubAccountClassificationID = dtReceive.Rows(i).Item("SubAccountClassificationID") & ""

                'skip any inactive accounts
                If sAccountTypeID = "S" Or sAccountTypeID = "H" Or sAccountTypeID = "N" Then
                    ' Rows with type code S, H or N are dropped before any lookup, so they are
                    ' never inserted or updated locally.
                    Continue For
                End If
                'get the sub account type
                sSQL = "select Description from SubAccountTypes where SubAccountTypeID = '" & sbSubAccountClassificationID.Replace("'", "''") & "';"
                ' The description of the sub account classification is the bridge to a local type:
                ' two names are renamed below to match AccountTypeList names, and the name then
                ' selects the local AccountTypeID.
                sbSubAccountType = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn) + ""
                'Translate where needed.
                Select Case sbSubAccountType.Trim.ToUpper
                    Case Is = "OTHER LIABILITY"
                        sbSubAccountType = "Other Current Liability"

                    Case Is = "COST OF SALES"
                        sbSubAccountType = "Cost of Goods Sold"

                End Select

                'set the acct type
                sSQL = "Select AccountTypeID from AccountTypeList where AccountTypeName = '"
                sSQL = sSQL & sbSubAccountType.Replace("'", "''") & "';"
                ' If no AccountTypeList row has this name, the result is an empty string and the
                ' account is stored with an empty AccountTypeID.
                sAccountType = gf_ExecuteQueryScalar(sSQL, cnGlobal) + ""

                'we have to move the last digit from the left to the right
                sbIsinActive = sAccountNumber.Substring(0, 1)
                ' Example: "1-1100" keeps "1", loses its first two characters to leave "1100", and
                ' becomes "11001". A number shorter than two characters makes Remove throw, and
                ' the Catch then ends the run.
                sAccountNumber = sAccountNumber.Remove(0, 2)
                sAccountNumber = sAccountNumber & sbIsinActive

                ' The source Y/N flag becomes the local -1/0 convention; any value other than "Y"
                ' counts as active.
                If dtReceive.Rows(i).Item("isInActive") = "Y" Then
                    sActive = "-1"
                Else
                    sActive = "0"
                End If


                'lookup to see if this transaction is already in WELLEZA, if so then update the link
                'write the info back to the customer link table, this is needed so we are able
                'to send accounting transactions to MYOB but not dupicate records

                'check if the link is alraedy being used, if so already, if not
                If gf_FindLinkinBQ(cnGlobal, "AccountList", sBQNumber, "MYOBLinkID", "NUMBER") = False Then
                    'add new account
                    sAction = "New"
                Else
                    sAction = "Update"
                    'only stop here.  We cannot overwrite WELLEZA information because the link id is always incorrect
                    'on WELLEZA
                    If sOverWrite = "1" Then
                        ' Only for accounts that are already linked does the overwrite setting
                        ' matter; with "1" the local row is left as it is.
                        Continue For
                    End If
                End If

                'and write it back to WELLEZA
                If sAction.ToUpper = "NEW" Then
                    sSQL = "INSERT INTO AccountList(AccountID,AccountName,AccountTypeID,"
                    sSQL = sSQL & "IsInActive,OpenBalance,LastUpdated,MYOBLinkID) Values("
                    sSQL = sSQL & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ","
                    sSQL = sSQL & gf_AppendSQLInsertString(sbAccountname, "String", "JET") & ","
                    sSQL = sSQL & gf_AppendSQLInsertString(sAccountType, "String", "JET") & ","
                    sSQL = sSQL & gf_AppendSQLInsertString(sActive, "String", "JET") & ","
                    sSQL = sSQL & gf_AppendSQLInsertString(sbBankBalance, "String", "JET") & ","
                    ' LastUpdated and MYOBLinkID are formatted for the configured bqDataProvider,
                    ' while the text columns always use the JET format.
                    sSQL = sSQL & gf_AppendSQLInsertString(sLastTransDate, "Date2", bqDataProvider) & ","
                    sSQL = sSQL & gf_AppendSQLInsertString(sBQNumber, "number", bqDataProvider) & ""
                    sSQL = sSQL & ");"
                Else
                    sSQL = "UPDATE AccountList SET "
                    sSQL = sSQL & gf_AppendSQLUpdateString("AccountID", sAccountNumber, "String", "JET") & ","
                    sSQL = sSQL & gf_AppendSQLUpdateString("AccountName", sbAccountname, "String", "JET") & ","

                    sSQL = sSQL & gf_AppendSQLUpdateString("AccountTypeID", sAccountType, "String", "JET") & ","

                    sSQL = sSQL & gf_AppendSQLUpdateString("IsInActive", sActive, "String", "JET") & ","
                    sSQL = sSQL & gf_AppendSQLUpdateString("OpenBalance", sbBankBalance, "String", "JET") & ","
                    sSQL = sSQL & gf_AppendSQLUpdateString("LastUpdated", sLastTransDate, "Date2", bqDataProvider) & ""
                    ' The row is found by MYOBLinkID, not by AccountID, so the local AccountID
                    ' itself is rewritten to the converted number. Long.Parse throws on a
                    ' non-numeric source AccountID, which aborts the whole loop.
                    sSQL = sSQL & " WHERE ( MYOBLinkID = " & Long.Parse(sBQNumber).ToString & ");"
                End If
                'update the database
                gf_ExecuteQuery(sSQL, cnGlobal)
            Next

            If CheckID = "" Then
                ' Only a completed batch records the last-get time, so a cancelled, early-exited
                ' or failed run leaves the previous time in place.
                gf_TimeStampSync("MYOB_ACCOUNTS_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            ' Errors are only logged; the caller gets no signal that some rows were not
            ' transferred.
            WriteToLogFile("Error in Transferring Accounts:" + vbNewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works in the opposite direction to GetAccounts. With an empty CheckID it reports progress,
    ''' honours ACCOUNTS_SEND_DONOT and the saved send filter, and stamps MYOB_ACCOUNTS_LASTSEND.
    ''' With a CheckID it handles just that local AccountID and never touches objProg. Each exported
    ''' row is inserted into Import_Accounts whether it is new or an update, and only new ones get
    ''' their link written back.
    ''' </summary>
    Public Sub SendAccounts(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")

        Dim sAccountNumber As String
        Dim sBQNumber As String
        Dim sAccountName As String
        Dim sAccountDesc As String
        Dim sAccountTypeID As String
        Dim sAccountType As String
        Dim sLastTransDate As String
        Dim dtSent As DataTable
        Dim sActive As String
        Dim sSQL As String
        Dim sFilter As String
        Dim sOverWrite As String
        Dim sAction As String
        Dim sMYOBAccountNumber As String
        Dim sMYOBLinkID As String

        Dim scode As String

        Dim i As Integer

        Dim sBankBranch As String
        Dim sbIsinActive As String
        Dim sbBankAccount As String
        Dim sbAccountname As String
        Dim sbAccountDesc As String
        Dim sbBankBalance As String
        Dim sbReturn As String
        Dim iLength As Integer
        Dim iMYOBAcctTypeID As Integer

        Try

            'If is for a single update, then don't show the GUI elements.
            'This is needed so we can call the Accounts sync routine as
            'a stand-alone.
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Accounts"
                Application.DoEvents()

                If gf_GetSettings("MYOB", "ACCOUNTS_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If

            ' As in GetAccounts, only "1" matters: it skips linked accounts that still exist on
            ' the ODBC side.
            sOverWrite = gf_GetSettings("MYOB", "ACCOUNTS_SEND_OVERWRITE", cnGlobal, "3")

            sSQL = "SELECT * FROM AccountList "

            'build the filter string
            If CheckID = "" Then
                sFilter = gf_BuildSendFilterString("ACCOUNTS", cnGlobal, bqDataProvider)
            Else
                sFilter = " AccountID='" & CheckID.Replace("'", "''") & "'"
            End If

            If sFilter <> "" Then
                sSQL = sSQL & " WHERE (" & sFilter & ")"
            End If

            sSQL = sSQL & ";"

            ' Reads from the local database, where GetAccounts reads the ODBC source.
            dtSent = gf_GetDataTable(cnGlobal, sSQL, 0, 10, 500000, True)

            'exit if there are no records
            If dtSent Is Nothing Then
                Exit Sub
            End If

            If CheckID = "" Then
                objProg.prgBar.Maximum = dtSent.Rows.Count
            End If

            For i = 0 To dtSent.Rows.Count - 1

                'write it to the screen
                If CheckID = "" Then
                    objProg.lblProgress.Text = "Sending Accounts " & (i + 1).ToString & " of " & dtSent.Rows.Count.ToString
                    objProg.prgBar.Value = i + 1
                    Application.DoEvents()
                    If objProg.CancelStatus > 0 Then
                        If MessageBox.Show("Are you sure that you want to cancel?", "Alert", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            MYOBSyncCancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If
                End If


                sBQNumber = ""
                sAccountTypeID = ""
                sAccountName = ""
                sAccountNumber = ""
                sbBankBalance = ""
                sbAccountname = ""
                sActive = ""
                sMYOBLinkID = ""
                sAccountDesc = ""
                sLastTransDate = Now
                sAccountType = ""
                sbAccountDesc = ""
                sMYOBAccountNumber = ""


                ' An empty MYOBLinkID marks an account that was never linked; for the others, the
                ' Accounts lookup below decides the action.
                sMYOBLinkID = dtSent.Rows(i).Item("MYOBLinkID") & ""
                sBQNumber = dtSent.Rows(i).Item("AccountID") & ""
                sAccountName = dtSent.Rows(i).Item("AccountName") & ""
                sAccountName = CheckIt(sAccountName, 50) + ""
                sbBankBalance = dtSent.Rows(i).Item("OpenBalance") & ""

                sAccountTypeID = dtSent.Rows(i).Item("AccountTypeID") & ""

                sAccountDesc = dtSent.Rows(i).Item("AccountDesc") & ""

                'set MYOB info associated with this account
                sSQL = "select AccountTypeName from AccountTypeList where AccountTypeID = " & Long.Parse(sAccountTypeID).ToString & ";"
                ' AccountTypeID must be numeric, because Long.Parse throws on an empty or text
                ' value and the Catch then stops every remaining row.
                sAccountType = gf_ExecuteQueryScalar(sSQL, cnGlobal)

                'set the acct type

                sbReturn = ""

                ' The first digit of the exported number comes from the account type: 1 assets, 2
                ' liabilities, 3 equity, 4 income, 5 cost of goods sold, 6 expense, 8 other
                ' income, 9 other expense. A type not listed here leaves both the prefix and the
                ' number empty.
                Select Case sAccountType.Trim.ToUpper
                    Case Is = "BANK"
                        sbReturn = "1"
                        sMYOBAccountNumber = "1" & sBQNumber

                    Case Is = "ACCOUNTS RECEIVABLE"
                        sbReturn = "1"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "OTHER CURRENT ASSET"
                        sbReturn = "1"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "FIXED ASSET"
                        sbReturn = "1"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "OTHER ASSET"
                        sbReturn = "1"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "CREDIT CARD"
                        sbReturn = "2"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "ACCOUNTS PAYABLE"
                        sbReturn = "2"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "OTHER CURRENT LIABILITY"
                        sbReturn = "2"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "LONG TERM LIABILITY"
                        sbReturn = "2"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "EQUITY"
                        sbReturn = "3"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "INCOME"
                        sbReturn = "4"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "COST OF GOODS SOLD"
                        sbReturn = "5"
                        sMYOBAccountNumber = sbReturn & sBQNumber
                        ' Only this type is renamed for the export, to the Cost Of Sales name that
                        ' GetAccounts translates back to Cost of Goods Sold.
                        sAccountType = "Cost Of Sales"

                    Case Is = "EXPENSE"
                        sbReturn = "6"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "OTHER INCOME"
                        sbReturn = "8"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                    Case Is = "OTHER EXPENSE"
                        sbReturn = "9"
                        sMYOBAccountNumber = sbReturn & sBQNumber

                End Select

                iLength = sMYOBAccountNumber.Length

                If iLength > 5 Then
                    ' The number is cut to five characters. Example: local AccountID "11001" of
                    ' type Bank becomes "111001" and is cut to "11100".
                    sMYOBAccountNumber = sMYOBAccountNumber.Remove(5)
                End If


                ' Local -1 maps to Y and everything else to N, the reverse of the mapping in
                ' GetAccounts.
                If dtSent.Rows(i).Item("isInActive") & "" = "-1" Then
                    sActive = "Y"
                Else
                    sActive = "N"
                End If

                'check to see if this transaction is already in WELLEZA, if not, then
                'it is a INSERT, if it is, then it depends on the action selected by the user
                'write the info back to the customer link table, this is needed so we are able
                'to send accounting transactions to MYOB but not dupicate records

                'check if the link is already being used, if so then we have to update.
                If sMYOBLinkID = "" Then
                    'add new account
                    sAction = "New"
                Else
                    ' A stored link that matches no ODBC AccountID any more is treated as new, so
                    ' the link is refreshed after the insert.
                    If gf_FindLinkinMYOB(myODBCConn, "Accounts", sMYOBLinkID, "AccountID", "NUMBER") = False Then
                        'add new account
                        sAction = "New"
                    Else
                        'only stop here.  We cannot overwrite WELLEZA information because the link id is always incorrect
                        'on WELLEZA
                        If sOverWrite = "1" Then
                            ' With overwrite "1", a linked account that still exists is skipped
                            ' and nothing is exported for it.
                            Continue For
                        End If
                        sAction = "Update"
                    End If
                End If

                'Write to MYOB account table.
                sSQL = "INSERT INTO Import_Accounts(AccountNumber,AccountName,AccountType,InactiveAccount,Description,"
                sSQL = sSQL & "Balance) Values("
                ' The same INSERT is used for new and updated accounts, so Import_Accounts gets
                ' one row per exported account either way.
                sSQL = sSQL & gf_AppendSQLInsertString(sMYOBAccountNumber, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sAccountName, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sAccountType, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sActive, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sAccountDesc, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sbBankBalance, "String", "JET")
                sSQL = sSQL & ");"

                'update the odbc database
                If gf_ExecuteQueryODBC(sSQL, myODBCConn) Then

                    'if the account is new then we have to set the link number back to bq
                    If sAction = "New" Then

                        'get the MYOB Link
                        sSQL = "SELECT AccountID FROM Accounts WHERE AccountNumber = '" & sbReturn & "-" & sBQNumber.Substring(0, Math.Min(4, sBQNumber.Length)).Replace("'", "''") & "';"
                        ' The new account is found by its formatted number: the prefix, a hyphen
                        ' and the first four characters of the local AccountID, so "11001" of type
                        ' Bank gives "1-1100". An empty result leaves the link unset, and the
                        ' account is exported as new again on the next run.
                        sMYOBAccountNumber = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn)

                        If sMYOBAccountNumber <> "" Then
                            'make sure it is a integer
                            sMYOBAccountNumber = Long.Parse(sMYOBAccountNumber)
                            ' Writing the parsed AccountID into MYOBLinkID lets later runs of both
                            ' methods find this account as existing.
                            sSQL = "UPDATE AccountList SET MYOBLinkID =" & sMYOBAccountNumber & " WHERE AccountID='" & sBQNumber.Replace("'", "''") & "';"
                            'update the SQL database
                            gf_ExecuteQuery(sSQL, cnGlobal)
                        End If
                    End If
                End If
            Next

            If CheckID = "" Then
                ' As with the get timestamp, this is reached only when a batch finishes the loop
                ' without cancelling or failing.
                gf_TimeStampSync("MYOB_ACCOUNTS_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            ' Errors are only logged, and rows before the failure stay exported while later rows
            ' are not sent.
            WriteToLogFile("Error :" + ex.Message)
        End Try
    End Sub

End Class
End Namespace
