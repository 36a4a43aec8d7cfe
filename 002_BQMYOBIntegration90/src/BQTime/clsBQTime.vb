Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports BQMYOBIntegration90.BQActivity
Imports BQMYOBIntegration90.BQEmployee
Imports BQMYOBIntegration90.BQProject

Namespace BQTime
''' <summary>
''' Moves time entries between the data file's TimeEntry table (cnGlobal) and MYOB's activity slips
''' (myODBCConn). TimeEntry.MYOBLinkID holds the ActivitySlipID. An entry's employee (or vendor),
''' activity code and project are synced first when they have no link. CheckID, when given, is a
''' TEID for the send and an ActivitySlipID for the get, and turns off progress, cancel, the do-not
''' setting, the filter and the timestamp.
''' </summary>
Public Class clsBQTime
    Inherits BQMYOBMain

    ''' <summary>
    ''' Sends time entries that have no live slip to Import_Activity_Slips (a linked slip is never
    ''' overwritten) and writes the new ActivitySlipID back.
    ''' </summary>
    Public Sub SendTime(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        ' Each row is resolved on its own: its employee, activity and project links are looked up
        ' again for every entry, so a record sent for one row is already linked when a later row
        ' needs it.
        Dim dtSend As DataTable
        Dim sSQL, sFilter, sMYOBLinkID, sLinkSQL As String
        Dim sEmployeeID, sEmpCard, sEmpLastName, sEmpFirstName As String
        Dim sActivityID, sActivityNumber, sProjectID, sJobID, sJobNumber, sCustomerID, sCusLastName, sCusFirstName As String
        Dim bVendor As Boolean
        Dim objEmployee As clsBQEmployee
        Dim objActivity As clsBQActivity
        Dim objProject As clsBQProject
        Dim i As Integer

        ' An exception anywhere, including inside a nested send, ends the whole run in the Catch.
        ' Rows handled before it keep the link IDs written for them, and the last-send stamp is
        ' not written.
        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Time Entries"
                Application.DoEvents()
                ' The setting is compared as the text "True", so the default "0" or any other
                ' stored value lets the send go on.
                If gf_GetSettings("MYOB", "TE_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If

            sSQL = "SELECT * FROM TimeEntry"
            If CheckID = "" Then
                sFilter = gf_BuildSendFilterString("TE", cnGlobal, bqDataProvider)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                ' With GetAllRows True the table is filled from row 0 with up to 500000 rows, and
                ' the page arguments 0 and 10 are not used. A failed query gives Nothing, which is
                ' tested below.
                dtSend = gf_GetDataTable(cnGlobal, sSQL & ";", 0, 10, 500000, True)
            Else
                ' CheckID must be a GUID string here. New Guid throws on anything else, and the
                ' Catch logs it.
                dtSend = gf_GetDataTable(cnGlobal, sSQL & " WHERE TEID = ?;", 0, 10, 500000, True, New Guid(CheckID))
            End If
            If dtSend Is Nothing Then Exit Sub

            For i = 0 To dtSend.Rows.Count - 1
                If CheckID = "" Then
                    ' A confirmed cancel leaves before the timestamp is written, so the next run's
                    ' LastUpdated filter still covers the entries that were not sent.
                    If gf_ProgressCancelled(objProg, "Sending Time Entries", i, dtSend.Rows.Count) Then Exit Sub
                End If
                ' Appending "" turns a DBNull link into "", so an unlinked entry gives an empty
                ' string.
                sMYOBLinkID = dtSend.Rows(i).Item("MYOBLinkID") & ""
                ' A link whose slip is no longer in ActivitySlips fails this test, so the entry is
                ' imported again as a new slip and its link is replaced.
                If sMYOBLinkID <> "" AndAlso gf_FindLinkinMYOB(myODBCConn, "ActivitySlips", sMYOBLinkID, "ActivitySlipID", "NUMBER") Then Continue For

                ' The employee's (or vendor's) card.
                sEmployeeID = dtSend.Rows(i).Item("EmployeeID") & ""
                ' isSub holds -1 for a vendor entry, the same value GetTime writes for a supplier
                ' card.
                bVendor = (dtSend.Rows(i).Item("isSub") & "") = "-1"
                sLinkSQL = "SELECT MYOBLinkID FROM Employee WHERE EmployeeID = ?;"
                sEmpCard = gf_ExecuteQueryScalar(sLinkSQL, cnGlobal, sEmployeeID)
                ' The link is checked against CardRecordID. When it is empty or stale, only this
                ' employee is sent, with its EmployeeID passed as CheckID, and the link is read
                ' again afterwards. If there is still no card, gf_GetCardNames fails and the entry
                ' is skipped.
                If sEmpCard = "" OrElse Not gf_FindLinkinMYOB(myODBCConn, "Cards", sEmpCard, "CardRecordID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Employee..."
                    objEmployee = New clsBQEmployee
                    If bVendor Then objEmployee.SendVendors(objProg, sEmployeeID) Else objEmployee.SendEmployees(objProg, sEmployeeID)
                    objEmployee = Nothing
                    sEmpCard = gf_ExecuteQueryScalar(sLinkSQL, cnGlobal, sEmployeeID)
                End If
                ' A slip needs its employee; without a card the entry is left for a later run.
                If Not gf_GetCardNames(myODBCConn, sEmpCard, sEmpLastName, sEmpFirstName) Then Continue For

                ' The activity.
                sActivityID = dtSend.Rows(i).Item("ActivityID") & ""
                sLinkSQL = "SELECT MYOBLinkID FROM Activity WHERE ActivityID = ?;"
                sActivityNumber = gf_ExecuteQueryScalar(sLinkSQL, cnGlobal, sActivityID)
                If sActivityNumber = "" OrElse Not gf_FindLinkinMYOB(myODBCConn, "Activities", sActivityNumber, "ActivityID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Activity..."
                    objActivity = New clsBQActivity
                    objActivity.SendActivity(objProg, sActivityID)
                    objActivity = Nothing
                    sActivityNumber = gf_ExecuteQueryScalar(sLinkSQL, cnGlobal, sActivityID)
                End If
                ' The activity link must be numeric to be used as an ActivityID; otherwise the
                ' entry waits for a later run.
                If Not IsNumeric(sActivityNumber) Then Continue For
                ' Import_Activity_Slips takes the activity by its ActivityNumber, so the linked
                ' ActivityID is turned into that number. For example, link 12 gives the
                ' ActivityNumber of the Activities row with ActivityID 12.
                sActivityNumber = gf_ExecuteQueryScalarODBC("SELECT ActivityNumber FROM Activities WHERE ActivityID = ?;", myODBCConn, CLng(sActivityNumber))

                ' The job, and through it the customer.
                sProjectID = dtSend.Rows(i).Item("ProjectID") & ""
                sLinkSQL = "SELECT MYOBLinkID FROM Project WHERE ProjectID = ?;"
                sJobID = gf_ExecuteQueryScalar(sLinkSQL, cnGlobal, sProjectID)
                If sJobID = "" OrElse Not gf_FindLinkinMYOB(myODBCConn, "Jobs", sJobID, "JobID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Project/Job..."
                    objProject = New clsBQProject
                    objProject.SendProjects(objProg, sProjectID)
                    objProject = Nothing
                    sJobID = gf_ExecuteQueryScalar(sLinkSQL, cnGlobal, sProjectID)
                End If
                ' These are cleared for each row so that a previous row's job and customer do not
                ' carry over. A missing job does not skip the entry: the slip goes in with the
                ' empty values, which lp_AddParameters binds as NULL.
                sJobNumber = ""
                sCusLastName = ""
                sCusFirstName = ""
                If IsNumeric(sJobID) Then
                    sJobNumber = gf_ExecuteQueryScalarODBC("SELECT JobNumber FROM Jobs WHERE JobID = ?;", myODBCConn, CLng(sJobID))
                    sCustomerID = gf_ExecuteQueryScalarODBC("SELECT CustomerID FROM Jobs WHERE JobID = ?;", myODBCConn, CLng(sJobID))
                    ' The customer comes from the job's CustomerID card. The result is ignored
                    ' because gf_GetCardNames clears both names first, so a job without a customer
                    ' card leaves them empty.
                    gf_GetCardNames(myODBCConn, sCustomerID, sCusLastName, sCusFirstName)
                End If

                ' Ten values are bound in the order of the ? marks: TEHours goes in as Units and
                ' TEBillRate as Rate. Decimal amounts are sent as Double, and an empty description
                ' becomes NULL.
                sSQL = "INSERT INTO Import_Activity_Slips(EmployeeCoLastName,EmployeeFirstName,SlipDate,ActivityID,CustomerCoLastName,CustomerFirstName,Job,Units,Rate,Notes) VALUES (?,?,?,?,?,?,?,?,?,?);"
                If gf_ExecuteQueryODBC(sSQL, myODBCConn, sEmpLastName, sEmpFirstName, dtSend.Rows(i).Item("TEDate"), sActivityNumber, _
                        sCusLastName, sCusFirstName, sJobNumber, dtSend.Rows(i).Item("TEHours"), dtSend.Rows(i).Item("TEBillRate"), _
                        dtSend.Rows(i).Item("TEDescription") & "") Then
                    ' The new slip is taken to be the one with the highest ActivitySlipID.
                    sMYOBLinkID = gf_ExecuteQueryScalarODBC("SELECT MAX(ActivitySlipID) FROM ActivitySlips;", myODBCConn)
                    ' MAX gives "" when there are no slips or the query fails. The entry then
                    ' stays unlinked and is sent again by a later run that selects it.
                    If sMYOBLinkID <> "" Then
                        gf_ExecuteQuery("UPDATE TimeEntry SET MYOBLinkID = ? WHERE TEID = ?;", cnGlobal, CLng(sMYOBLinkID), dtSend.Rows(i).Item("TEID"))
                    End If
                End If
            Next

            If CheckID = "" Then
                ' Only full runs stamp the time. A single-entry check leaves MYOB_TE_LASTSEND
                ' alone, so the filter for the other entries is unchanged.
                gf_TimeStampSync("MYOB_TE_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            ' Only the message is logged; the rows after the failing one are not processed.
            WriteToLogFile("Error in Transferring Time Entries:" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings MYOB activity slips that have a job into TimeEntry, getting their employee (or
    ''' supplier, as a vendor), activity and job first when they are not linked. A linked slip is
    ''' updated unless overwrite is "1".
    ''' </summary>
    Public Sub GetTime(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtReceive As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sLinkSQL As String
        Dim sCardID, sEmployeeID, sMYOBActivityID, sActivityID, sJobID, sProjectID As String
        Dim bVendor As Boolean
        Dim objEmployee As clsBQEmployee
        Dim objActivity As clsBQActivity
        Dim objProject As clsBQProject
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Time Entries"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "TE_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            ' The overwrite setting is read even for a single check. Only "1" keeps an entry that
            ' is already linked, and the default "2" lets it be updated.
            sOverWrite = gf_GetSettings("MYOB", "TE_GET_OVERWRITE", cnGlobal, "2")

            sSQL = "SELECT * FROM ActivitySlips"
            If CheckID = "" Then
                sFilter = gf_BuildGetFilterString("TE", cnGlobal)
                ' For "TE" the filter is a SlipDate range written as ODBC {d 'yyyy-MM-dd'}
                ' literals plus an EmployeeName range. There is no last-get condition, so every
                ' matching slip is visited on each run.
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & ";", 0, 10, 500000, True)
            Else
                ' CheckID is an ActivitySlipID here; text that is not a number ends the run
                ' quietly.
                If Not IsNumeric(CheckID) Then Exit Sub
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & " WHERE ActivitySlipID = ?;", 0, 10, 500000, True, CLng(CheckID))
            End If
            If dtReceive Is Nothing Then Exit Sub

            For i = 0 To dtReceive.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Receiving Time Entries", i, dtReceive.Rows.Count) Then Exit Sub
                End If
                sMYOBLinkID = dtReceive.Rows(i).Item("ActivitySlipID") & ""

                ' A slip without a job has no project to go to.
                sJobID = dtReceive.Rows(i).Item("JobID") & ""
                ' A slip whose JobID is empty or 0 is skipped before any linked record is fetched.
                If sJobID = "" Or sJobID = "0" Then Continue For
                sLinkSQL = "SELECT ProjectID FROM Project WHERE MYOBLinkID = ?;"
                ' With NUMBER, a JobID that is not numeric counts as not linked. An unlinked job
                ' is fetched alone by passing its JobID to GetProjects as CheckID.
                If Not gf_FindLinkinBQ(cnGlobal, "Project", sJobID, "MYOBLinkID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Project/Job..."
                    objProject = New clsBQProject
                    objProject.GetProjects(objProg, sJobID)
                    objProject = Nothing
                End If
                sProjectID = gf_ExecuteQueryScalar(sLinkSQL, cnGlobal, CLng(sJobID))

                sCardID = dtReceive.Rows(i).Item("EmployeeCardID") & ""
                ' A CardTypeID of "S" marks a supplier, which is stored as a vendor. Val turns an
                ' empty card ID into 0, so the lookup finds no row and the card is treated as an
                ' employee.
                bVendor = gf_ExecuteQueryScalarODBC("SELECT CardTypeID FROM Cards WHERE CardRecordID = ?;", myODBCConn, CLng(Val(sCardID))) = "S"
                If Not gf_FindLinkinBQ(cnGlobal, "Employee", sCardID, "MYOBLinkID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Employee..."
                    objEmployee = New clsBQEmployee
                    If bVendor Then objEmployee.GetVendors(objProg, sCardID) Else objEmployee.GetEmployees(objProg, sCardID)
                    objEmployee = Nothing
                End If
                sEmployeeID = gf_ExecuteQueryScalar("SELECT EmployeeID FROM Employee WHERE MYOBLinkID = ?;", cnGlobal, CLng(Val(sCardID)))

                sMYOBActivityID = dtReceive.Rows(i).Item("ActivityID") & ""
                If Not gf_FindLinkinBQ(cnGlobal, "Activity", sMYOBActivityID, "MYOBLinkID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Activity..."
                    objActivity = New clsBQActivity
                    objActivity.GetActivity(objProg, sMYOBActivityID)
                    objActivity = Nothing
                End If
                sActivityID = gf_ExecuteQueryScalar("SELECT ActivityID FROM Activity WHERE MYOBLinkID = ?;", cnGlobal, CLng(Val(sMYOBActivityID)))
                ' Records fetched above for a slip that is skipped here stay in the data file with
                ' their links.
                If sProjectID = "" Or sEmployeeID = "" Or sActivityID = "" Then Continue For

                If gf_FindLinkinBQ(cnGlobal, "TimeEntry", sMYOBLinkID, "MYOBLinkID", "NUMBER") Then
                    ' "1" keeps the local entry unchanged; any other value overwrites it with the
                    ' slip's values.
                    If sOverWrite = "1" Then Continue For
                    sSQL = "UPDATE TimeEntry SET TEDate=?,EmployeeID=?,ProjectID=?,ActivityID=?,TEHours=?,TEBillRate=?,TEDescription=?,LastUpdated=? WHERE MYOBLinkID=?;"
                    ' Notes are trimmed and cut to 100 characters. LastUpdated becomes UTC now, so
                    ' the next send's filter selects the entry, but SendTime passes over it
                    ' because its slip still exists.
                    gf_ExecuteQuery(sSQL, cnGlobal, dtReceive.Rows(i).Item("SlipDate"), sEmployeeID, sProjectID, sActivityID, _
                        dtReceive.Rows(i).Item("Units"), dtReceive.Rows(i).Item("Rate"), CheckIt(dtReceive.Rows(i).Item("Notes") & "", 100), _
                        gf_NowUTC(), CLng(sMYOBLinkID))
                Else
                    sSQL = "INSERT INTO TimeEntry(TEID,TEDate,EmployeeID,ProjectID,ActivityID,TEHours,TEBillRate,TEDescription,TEBill,isSub,LastUpdated,MYOBLinkID) VALUES (?,?,?,?,?,?,?,?,?,?,?,?);"
                    gf_ExecuteQuery(sSQL, cnGlobal, Guid.NewGuid, dtReceive.Rows(i).Item("SlipDate"), sEmployeeID, sProjectID, sActivityID, _
                        dtReceive.Rows(i).Item("Units"), dtReceive.Rows(i).Item("Rate"), CheckIt(dtReceive.Rows(i).Item("Notes") & "", 100), _
                        -1, IIf(bVendor, -1, 0), gf_NowUTC(), CLng(sMYOBLinkID))
                End If
            Next

            If CheckID = "" Then
                ' The stamp is written only when a full run finishes, not after a cancel or a
                ' single check.
                gf_TimeStampSync("MYOB_TE_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Time Entries:" & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
End Namespace
