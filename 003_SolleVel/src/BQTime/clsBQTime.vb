' Copies time entries from the source table bmtrecd into the TimeEntry table on the destination
' connection, producing up to two inserted rows per source row. GetTime loads every source row
' into a DataTable. For each row it turns the numeric employee, project, billing-group, phase and
' labor-code keys into their code values through lookups on cnW2, and reads the project name
' through BQConn. It then builds INSERT text from values formatted by gf_AppendSQLInsertString.
' Regular hours give one insert and overtime hours a second one flagged TEOT -1. A failing row is
' logged and skipped, and afterwards entries with zero aHours and TEHours are deleted.
Namespace BQTime
Public Class clsBQTime


    ''' <summary>
    ''' BQConn receives the inserts and the project-name lookup, W2Conn is used only to load
    ''' bmtrecd, and objProg supplies the progress label, bar and cancel flag that are updated on
    ''' every pass.
    ''' </summary>
    Public Sub GetTime(ByRef BQConn As OleDb.OleDbConnection, ByRef W2Conn As OleDb.OleDbConnection, ByRef objProg As frmProgess)
        Try

            objProg.lblProgress.Text = "Processing Time Entries"
            ' The loop runs on the UI thread, so DoEvents is what lets the label repaint and a
            ' cancel click get recorded in CancelStatus.
            Application.DoEvents()

            Dim TotRecords As Integer
            Dim TimeStart As DateTime
            ' Start time kept so gf_CalcTimeLeft can estimate remaining time from the current
            ' index and the total.
            TimeStart = Now

            Dim I As Integer
            Dim SQLStr As String
            Dim strEmployeeID, strProjectID, ActivityID, strTEDescription, strTEDate, ProjName, dblTEHours, dblAHours, TEHoursBackup, TEHoursNBBackup As String
            Dim dblTECostRate, strTEBillStatus, strMemoExists As String
            Dim strTransNumOld, strApprovalStatus, strTEMemo As String
            Dim dblTERate As String
            Dim TempStr As String
            Dim objCmd As OleDb.OleDbCommand
            Dim objDataReader As OleDb.OleDbDataReader
            Dim Left As String
            Dim Right As String
            Dim strActivityCode As String
            Dim strActivitySub As String
            Dim rsBillOption As String
            Dim Counter As Integer = 0
            Dim NoteID As String
            Dim AutoID As String
            Dim strEntryDate As String
            Dim strTEPosted As String

            Dim rsGroup As String
            Dim rsPhase As String


            SQLStr = "SELECT * FROM bmtrecd;"
            Dim dt As DataTable
            dt = gf_GetDataTable(W2Conn, SQLStr, 0, 5000, 800000, True)
            TotRecords = dt.Rows.Count

            ' The bar's Value is set to the zero-based index, so it tops out at TotRecords - 1.
            objProg.prgBar.Maximum = TotRecords

            For I = 0 To TotRecords - 1
                ' One-based row position, used only to identify the row in the error log.
                AutoID = (I + 1).ToString
                Try
                    ' Answering Yes sets CancelPressed and leaves at once, so rows already
                    ' inserted remain and the final zero-hours DELETE does not run; answering No
                    ' clears the flag so the question is not repeated on the next row.
                    If objProg.CancelStatus > 0 Then
                        If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                            CancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If
                    ' Every per-row value is reset here so nothing from the previous row leaks
                    ' into this one; the cost rate defaults to "1" and the hour and posted fields
                    ' to "0".
                    strEmployeeID = ""
                    strProjectID = ""
                    ActivityID = ""
                    strTEDescription = ""
                    ProjName = ""
                    strTEDate = ""
                    rsBillOption = ""
                    dblTEHours = ""
                    dblAHours = ""
                    strTEMemo = ""
                    dblTERate = ""
                    dblTECostRate = "1"
                    strTEBillStatus = ""
                    strApprovalStatus = ""
                    strMemoExists = ""
                    strEntryDate = ""
                    TEHoursNBBackup = "0"
                    strTransNumOld = ""
                    TEHoursBackup = "0"
                    strTEPosted = "0"
                    objProg.lblProgress.Text = "Processing Time Entries " + gf_CalcTimeLeft(TimeStart, I, TotRecords)
                    objProg.prgBar.Value = I
                    Application.DoEvents()

                    'Getting strEmployeeID
                    strEmployeeID = dt.Rows(I).Item("BMEMP_ID") & ""
                    strEmployeeID = strEmployeeID.Trim

                    ' If no bmemp row matches, strEmployeeID keeps the raw BMEMP_ID; if several
                    ' match, the last one read wins.
                    TempStr = "SELECT CEMPID FROM bmemp WHERE BMEMP_ID=" & strEmployeeID
                    objCmd = New OleDb.OleDbCommand(TempStr, cnW2)
                    objDataReader = objCmd.ExecuteReader
                    Do While objDataReader.Read()
                        strEmployeeID = objDataReader!CEMPID & ""
                        strEmployeeID = strEmployeeID.Trim
                    Loop
                    objCmd.Dispose()
                    ' The reader has to be closed before the next ExecuteReader on the same
                    ' connection, because OleDb allows only one open reader per connection.
                    objDataReader.Close()


                    'Getting strProjectID
                    strProjectID = dt.Rows(I).Item("BMPROJ_ID") & ""
                    strProjectID = strProjectID.Trim
                    ' Only CPROJECT is read from the result; CPROJTITLE is not used.
                    TempStr = "SELECT CPROJECT,CPROJTITLE FROM bmproj WHERE BMPROJ_ID=" & strProjectID
                    objCmd = New OleDb.OleDbCommand(TempStr, cnW2)
                    objDataReader = objCmd.ExecuteReader
                    Do While objDataReader.Read()
                        strProjectID = objDataReader!CPROJECT & ""
                        strProjectID = strProjectID.Trim
                    Loop
                    objCmd.Dispose()
                    objDataReader.Close()

                    'Get Group id + substage
                    rsGroup = dt.Rows(I).Item("BMBGRP_ID") & ""
                    SQLStr = "SELECT cbillgrpid FROM bmbgrp WHERE bmbgrp_ID = " & rsGroup & ";"
                    rsGroup = gf_ExecuteQueryScalar(SQLStr, cnW2)
                    rsGroup = rsGroup.Trim

                    rsPhase = dt.Rows(I).Item("BMPHASE_ID") & ""
                    SQLStr = "SELECT cphaseid FROM bmphase WHERE bmphase_ID = " & rsPhase & ";"
                    rsPhase = gf_ExecuteQueryScalar(SQLStr, cnW2)
                    rsPhase = rsPhase.Trim

                    ' Builds the composite project ID as project[-group]:phase, for example
                    ' project "1001", group "A", phase "02" gives "1001-A:02", and with no group
                    ' it gives "1001:02".
                    If rsGroup <> "" Then
                        Left = strProjectID.Trim() + "-" + rsGroup
                    Else
                        Left = strProjectID.Trim()
                    End If
                    Right = rsPhase
                    strProjectID = Left + ":" + Right

                    ' Single quotes are doubled so the ID can sit inside a SQL string literal.
                    SQLStr = "SELECT ProjectName FROM Project WHERE ProjectID = '" & strProjectID.Replace("'", "''") & "';"
                    ProjName = gf_ExecuteQueryScalar(SQLStr, BQConn)

                    'Getting strTEDescription
                    strTEDescription = dt.Rows(I).Item("MCOMMENT") & ""
                    ' The comment is cut to its first 50 characters.
                    If strTEDescription.Length > 50 Then
                        strTEDescription = strTEDescription.Substring(0, 50)
                    End If

                    'Getting ClaborCode
                    ActivityID = dt.Rows(I).Item("BMLCODE_ID") & ""
                    TempStr = "SELECT CLABORCODE,CLABORDESC FROM bmlcode WHERE BMLCODE_ID=" & ActivityID
                    objCmd = New OleDb.OleDbCommand(TempStr, cnW2)
                    objDataReader = objCmd.ExecuteReader
                    Do While objDataReader.Read()
                        ActivityID = objDataReader!CLABORCODE & ""
                        ActivityID = ActivityID.Trim
                        ' The labor description is used only when the row's own comment is blank,
                        ' so a non-blank comment is never replaced.
                        If strTEDescription = "" Then 'If description is blank, then get labor code/description
                            strTEDescription = objDataReader!CLABORDESC & ""
                            strTEDescription = strTEDescription.Trim
                        End If
                    Loop
                    objCmd.Dispose()
                    objDataReader.Close()

                    ' Splits the labor code into a code and a sub-part of up to 15 characters
                    ' each, joined by a colon. A 20-character code "ABCDEFGHIJKLMNOPQRST" becomes
                    ' "ABCDEFGHIJKLMNO:PQRST", characters past the 30th are dropped, and a short
                    ' code "LAB" becomes "LAB:".
                    If ActivityID.Length() > 15 Then
                        strActivityCode = ActivityID.Substring(0, 15)
                        strActivitySub = ActivityID.Substring(15)
                        If strActivitySub.Length > 15 Then
                            strActivitySub = strActivitySub.Substring(0, 15)
                        End If
                        ActivityID = strActivityCode + ":" + strActivitySub
                    Else
                        strActivityCode = ActivityID
                        ActivityID = ActivityID + ":"
                    End If

                    'Time Entry Description can not be null
                    If strTEDescription = "" Then
                        strTEDescription = "From Wind2 FMS"
                    End If

                    'Getting TE Date
                    strTEDate = dt.Rows(I).Item("DTRDATE") & ""

                    'Getting strTEHours
                    dblTEHours = dt.Rows(I).Item("NREGBHOURS") & ""
                    dblAHours = dt.Rows(I).Item("NREGHOURS") & ""

                    TEHoursNBBackup = dt.Rows(I).Item("NOTBHOURS") & ""
                    TEHoursBackup = dt.Rows(I).Item("NOTHOURS") & ""

                    'Getting strTEMemo
                    NoteID = dt.Rows(I).Item("BMTRECM_ID") & ""
                    TempStr = "SELECT MNotes FROM bmerecm WHERE BMERECM_ID=" & NoteID
                    objCmd = New OleDb.OleDbCommand(TempStr, cnW2)
                    Try
                        ' ExecuteScalar yields Nothing when no memo row exists and Trim then
                        ' throws. Any such failure is swallowed and leaves strTEMemo at its reset
                        ' value, so the row still continues.
                        strTEMemo = objCmd.ExecuteScalar
                        strTEMemo = strTEMemo.Trim
                    Catch ex As Exception

                    End Try
                    If strTEMemo Is Nothing Then
                        strTEMemo = ""
                    End If
                    ' strMemoExists uses -1 for a memo with non-blank text and 0 otherwise.
                    If strTEMemo.Trim.Length > 0 Then
                        strMemoExists = "-1"
                    Else
                        strMemoExists = "0"
                    End If


                    dblTERate = dt.Rows(I).Item("NRBILLRATE") & ""
                    dblTECostRate = dt.Rows(I).Item("NHRPYRATE") & ""

                    'Getting strTEBillStatus
                    strTEBillStatus = dt.Rows(I).Item("LBILLED") & ""
                    ' The flag is compared as text: only "False" leaves the bill status blank, and
                    ' any other value, empty included, gives "P". Approval status 2 and posted -1
                    ' are set the same way in both branches.
                    If strTEBillStatus = "False" Then
                        strTEBillStatus = ""
                        strApprovalStatus = "2"
                        strTEPosted = "-1"
                    Else
                        strTEBillStatus = "P"
                        strApprovalStatus = "2"
                        strTEPosted = "-1"
                    End If
                    strTransNumOld = dt.Rows(I).Item("ARTRXM_ID") & ""

                    'Getting bill option
                    rsBillOption = dt.Rows(I).Item("ETRBILLOPT") & ""
                    ' Bill options 1 through 5 map to -1 and every other value, empty included,
                    ' maps to 0.
                    If rsBillOption = "1" Or rsBillOption = "2" Or rsBillOption = "3" Or rsBillOption = "4" Or rsBillOption = "5" Then
                        rsBillOption = "-1"
                    Else
                        rsBillOption = "0"
                    End If
                    ' Option 5 also forces bill status "P", even when LBILLED was "False".
                    If (dt.Rows(I).Item("ETRBILLOPT") & "") = "5" Then
                        rsBillOption = "-1"
                        strTEBillStatus = "P"
                    End If


                    ' When the billable regular hours read as "0" or "0.00", TEHours takes the
                    ' regular hours and TEBill is forced to 0. For example NREGBHOURS 0 and
                    ' NREGHOURS 8 give TEHours 8, aHours 8, TEBill 0. Other zero spellings such as
                    ' "0.0" do not match.
                    If dblTEHours = "0" Or dblTEHours = "0.00" Then
                        dblTEHours = dblAHours
                        rsBillOption = "0"
                    End If

                    ' LastUpdated is today's date in the current culture's short date format.
                    strEntryDate = Now.ToShortDateString
                    ' The 28 column names must stay in the same order as the 28 values appended
                    ' below; TEOT is 0 and TEPosted comes from the bill-status step.
                    SQLStr = "INSERT INTO TimeEntry(EmployeeID,ProjectID,ActivityID,TEDescription,ProjectName,TEID,"
                    SQLStr += "TEDate,TEBill,TEHours,aHours,TEMemo,"
                    SQLStr += "TEBillRate,TECostRate,TEBillStatus,"
                    SQLStr += "TEOT,TETax1,TETax2,TETax3,TEFlag1, TEFlag2,TEFlag3,TEPosted,IsSub,TECompTime,"
                    SQLStr += "TEMemoExists,TransNumOld,ApprovalStatus,LastUpdated) "

                    SQLStr += "VALUES("
                    SQLStr += gf_AppendSQLInsertString(strEmployeeID, "String", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strProjectID, "String", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(ActivityID, "String", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strTEDescription, "String", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(ProjName, "String", "JET") & ","
                    ' A new GUID per insert gives the regular and overtime rows from the same
                    ' source row different TEIDs.
                    SQLStr += gf_AppendSQLInsertString(System.Guid.NewGuid().ToString, "Guid", bqDataProvider) & ","

                    ' Dates are formatted for bqDataProvider, while strings and numbers are
                    ' formatted with "JET".
                    SQLStr += gf_AppendSQLInsertString(strTEDate, "Date", bqDataProvider) & ","
                    SQLStr += gf_AppendSQLInsertString(rsBillOption, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(dblTEHours, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(dblAHours, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strTEMemo, "String", "JET") & ","

                    SQLStr += gf_AppendSQLInsertString(dblTERate, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(dblTECostRate, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strTEBillStatus, "String", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","

                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strTEPosted, "Number", "JET") & ","

                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strMemoExists, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strTransNumOld, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strApprovalStatus, "Number", "JET") & ","
                    SQLStr += gf_AppendSQLInsertString(strEntryDate, "Date2", bqDataProvider) & ");"

                    ' The regular row is skipped only when aHours is exactly "0"; a value such as
                    ' "0.00" is still inserted and is left for the final DELETE to remove.
                    If dblAHours <> "0" Then
                        gf_ExecuteQuery(SQLStr, BQConn)
                    End If
                    'Now process non billable hours, if value is present
                    If TEHoursNBBackup = "0" Or TEHoursNBBackup = "0.00" Then
                        TEHoursNBBackup = TEHoursBackup
                        rsBillOption = "0" 'force bill option to no
                    End If
                    ' A second row is written only when NOTHOURS is non-empty and is neither "0"
                    ' nor "0.00".
                    If TEHoursBackup <> "0" And TEHoursBackup <> "0.00" And TEHoursBackup <> "" Then
                        'get non billable rate
                        dblTERate = dt.Rows(I).Item("NOBILLRATE") & ""
                        dblTECostRate = dt.Rows(I).Item("NHRPYRATE") & ""

                        ' This insert has 27 columns: it leaves out ApprovalStatus, sets TEOT to
                        ' -1 and writes TEPosted as 0, so the values below must keep that order.
                        SQLStr = "INSERT INTO TimeEntry(EmployeeID,ProjectID,ActivityID,TEDescription,ProjectName,TEID,"
                        SQLStr += "TEDate,TEBill,TEHours,aHours,TEMemo,"
                        SQLStr += "TEBillRate,TECostRate,TEBillStatus,"
                        SQLStr += "TEOT,TETax1,TETax2,TETax3,TEFlag1, TEFlag2,TEFlag3,TEPosted,IsSub,TECompTime,"
                        SQLStr += "TEMemoExists,TransNumOld,LastUpdated) "

                        SQLStr += "VALUES("
                        SQLStr += gf_AppendSQLInsertString(strEmployeeID, "String", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(strProjectID, "String", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(ActivityID, "String", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(strTEDescription, "String", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(ProjName, "String", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(System.Guid.NewGuid().ToString, "Guid", bqDataProvider) & ","

                        SQLStr += gf_AppendSQLInsertString(strTEDate, "Date", bqDataProvider) & ","
                        SQLStr += gf_AppendSQLInsertString(rsBillOption, "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(TEHoursNBBackup, "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(TEHoursBackup, "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(strTEMemo, "String", "JET") & ","

                        SQLStr += gf_AppendSQLInsertString(dblTERate, "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(dblTECostRate, "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(strTEBillStatus, "String", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("-1", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","

                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","

                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(strMemoExists, "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(strTransNumOld, "Number", "JET") & ","
                        SQLStr += gf_AppendSQLInsertString(strEntryDate, "Date2", bqDataProvider) & ");"

                        gf_ExecuteQuery(SQLStr, BQConn)
                    End If

                Catch ex As Exception
                    ' The row is logged and the loop moves on. SQLStr holds whatever statement was
                    ' last assigned, which can be a lookup query, not the insert, when a lookup
                    ' failed.
                    WriteToLogFile("Error While sending Time Entry " & AutoID & " To BillQuick " & vbCrLf & ex.Message & vbCrLf & "SQL Statement " & SQLStr)
                End Try

                ' Cleared so a failure early in the next row does not log this row's statement.
                SQLStr = ""

            Next
            ' Removes every TimeEntry row with zero aHours and zero TEHours, not only the rows
            ' inserted by this run.
            SQLStr = "DELETE FROM TimeEntry WHERE ahours=0 and TEHours=0;"
            gf_ExecuteQuery(SQLStr, BQConn)

        Catch ex As Exception
            ' Failures outside the per-row handler, such as loading bmtrecd or the final DELETE,
            ' are logged here and end the method.
            WriteToLogFile("Error While sending Time Entry ...." & ex.Message & vbCrLf & ex.Source)
        End Try
    End Sub

End Class
End Namespace
