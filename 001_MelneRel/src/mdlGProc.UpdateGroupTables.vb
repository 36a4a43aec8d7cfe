' Adds records to every group whose IncludesAll flag is set, so that such groups keep holding
' every record of their kind. The group kind picks one of six near-identical blocks: Activity,
' Expense, Employee, Vendor, Client or Project. Each block reads the flagged group ids, chooses
' the records to add and inserts one detail row per record with a new braced GUID key and the
' current UTC time. Employee and Vendor share EmployeeGroup, EmployeeGroupDetail and Employee, and
' are told apart by IsVendorGroup on the group and IsSub on the record. All SQL is built as text,
' with single quotes doubled by the private helper at the end.
Option Strict Off
Option Explicit On

Imports BQSBAIntegration90.BQSBAIntegration
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

Imports C1.Win.C1Spell


Partial Module mdlGProc

    'Forces new transactions into selected Group if Include ALL set
    Public Sub gp_UpdateGroupTables(ByVal pID As String, ByVal pGroupTable As String, Optional ByVal pType As String = "", Optional ByVal DoAll As Boolean = False)
        ' Holds the ids of the flagged groups for the chosen kind; the outer loop walks its rows.
        Dim tblICC As DataTable
        ' Holds the record ids to insert for the current group: either every record missing from
        ' the group, or zero or one row for pID. It is reassigned on every pass that reaches the
        ' insert step, so no stale rows carry over from the previous group.
        Dim tblSelect As DataTable
        Dim i As Integer
        Dim j As Integer
        Dim strSQL As String
        Dim strResult As String

        ' pID may be blank only when DoAll is set, because the DoAll path never reads pID. pID
        ' must not be Nothing, since Trim is called before the Try block, so a null would raise to
        ' the caller rather than reach the handler.
        If pID.Trim = "" And Not DoAll Then Exit Sub
        ' A blank group kind does nothing. A kind that matches none of the six cases below also
        ' falls through both Select blocks without writing anything.
        If pGroupTable.Trim = "" Then Exit Sub

        ' Any exception from a query or an insert leaves the rest of the work undone and goes to
        ' the shared handler. No transaction is opened here, so rows already inserted for earlier
        ' groups or records are not undone by this sub.
        Try

            ' pType "DELETE" has an empty branch, so calling with it writes nothing. Every other
            ' value, including the default empty string, runs the add logic below.
            Select Case pType
                Case "DELETE"
                Case Else
                    ' Matching is exact and case-sensitive, so "activity" in lower case would
                    ' match no branch.
                    Select Case pGroupTable
                        Case "Activity"
                            '****************************************
                            'Check For all Groups with Include ALL set
                            '****************************************

                            strSQL = "SELECT AGID FROM ActivityGroup WHERE IncludesAll =-1;"
                            ' IncludesAll = -1 tests for the Access/VB True value, so only groups
                            ' flagged to include all activities are returned.
                            tblICC = gf_GetDataTable(strSQL, cnGlobal)

                            ' Both checks are needed before indexing rows: the helper's result is
                            ' tested for Nothing, and an empty result skips the loop entirely.
                            If Not tblICC Is Nothing Then
                                If tblICC.Rows.Count > 0 Then
                                    '****************************************
                                    'For Each Group id with Include All Set
                                    '****************************************
                                    For i = 0 To tblICC.Rows.Count - 1

                                        ' DoAll fills each group with every activity it lacks, for
                                        ' example after the flag is first turned on. Without
                                        ' DoAll, only the single activity pID is considered.
                                        If DoAll Then
                                            strSQL = "SELECT Activity.ActivityID "
                                            strSQL = strSQL & "FROM Activity LEFT JOIN "
                                            strSQL = strSQL & "(SELECT ActivityID FROM ActivityGroupDetail "
                                            ' The subquery lists the activities already in this
                                            ' group. The LEFT JOIN keeps every activity and leaves
                                            ' P.ActivityID null where there is no match, so the Is
                                            ' Null filter keeps only non-members. Example:
                                            ' activities A1, A2 and A3, with A1 already in the
                                            ' group, give rows A2 and A3 and so two inserts.
                                            strSQL = strSQL & "WHERE AGID='" & SqlQuoteValue(tblICC.Rows(i).Item("AGID")) & "') P  ON "
                                            strSQL = strSQL & "Activity.ActivityID = P.ActivityID "
                                            strSQL = strSQL & "WHERE (((P.ActivityID) Is Null));"
                                            ' In this path the result can hold many rows, one per
                                            ' missing activity, and each becomes its own INSERT
                                            ' below.
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)
                                        Else
                                            '****************************************
                                            'Check If ID already exists in group
                                            '****************************************

                                            strSQL = "SELECT COUNT(ActivityID) FROM ActivityGroupDetail WHERE ActivityID = '" & Replace(pID, "'", "''") & "' AND AGID = '" & gf_CleanString(tblICC.Rows(i).Item("AGID")) & "';"
                                            ' The count decides membership for this one group
                                            ' only. Each flagged group is checked on its own, so
                                            ' an activity can be added to some groups and skipped
                                            ' in others in the same call.
                                            strResult = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                                            ' An empty scalar result is treated like a count of
                                            ' zero, so the activity is added.
                                            If strResult = "" Or strResult = "0" Then
                                                'ok

                                            Else

                                                ' Any other count, such as "1", means the activity
                                                ' is already in this group. The loop moves on to the
                                                ' next group id without querying Activity or
                                                ' inserting, which keeps a duplicate detail row from
                                                ' being made.
                                                Continue For

                                            End If

                                            ' Confirms pID exists in Activity. An unknown id
                                            ' returns no rows, so the insert loop runs zero times
                                            ' and nothing is written for this group.
                                            strSQL = "SELECT ActivityID FROM Activity WHERE ActivityID = '" & Replace(pID, "'", "''") & "';"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        End If

                                        ' A Nothing result skips the inserts for this group only;
                                        ' the outer loop still goes on to the next group.
                                        If Not tblSelect Is Nothing Then
                                            For j = 0 To tblSelect.Rows.Count - 1

                                                '****************************************
                                                'Add to Group Details table
                                                '****************************************
                                                strSQL = "INSERT INTO ActivityGroupDetail(AGDetailID, ActivityID,AGID,LastUpdated)"
                                                ' The provider test is case-insensitive through
                                                ' ToUpper. Any value other than "SQL" takes the
                                                ' Access-style branch with a #-delimited date.
                                                If gs_DataProvider.ToUpper = "SQL" Then
                                                    ' NewGuid().ToString gives 36 characters with
                                                    ' hyphens; the added braces make a 38-character key.
                                                    ' Here the UTC time is placed in single quotes using
                                                    ' VB's default conversion of a Date to text.
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ActivityID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("AGID")) & "','" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                                                Else
                                                    ' This branch passes the UTC time through MakeUSDATE
                                                    ' and wraps the result in #, the delimiter
                                                    ' Access/Jet SQL uses for date literals.
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ActivityID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("AGID")) & "',#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#);"
                                                End If
                                                ' Each insert runs as its own statement, so a group
                                                ' with N missing activities causes N separate round
                                                ' trips.
                                                gf_ExecuteQuery(strSQL)

                                            Next
                                        End If


                                    Next

                                End If
                            End If

                        ' Mirrors the Activity block, using ExpenseGroup, ExpenseGroupDetail, the
                        ' Expense table and the XGID and ExpID columns.
                        Case "Expense"
                            '****************************************
                            'Check For all Groups with Include ALL set
                            '****************************************

                            strSQL = "SELECT XGID FROM ExpenseGroup WHERE IncludesAll =-1;"
                            tblICC = gf_GetDataTable(strSQL, cnGlobal)

                            If Not tblICC Is Nothing Then
                                If tblICC.Rows.Count > 0 Then
                                    '****************************************
                                    'For Each Group id with Include All Set
                                    '****************************************
                                    For i = 0 To tblICC.Rows.Count - 1

                                        If DoAll Then
                                            strSQL = "SELECT Expense.ExpID "
                                            strSQL = strSQL & "FROM Expense LEFT JOIN "
                                            strSQL = strSQL & "(SELECT ExpID FROM ExpenseGroupDetail "
                                            ' Non-members are found with the same LEFT JOIN and Is
                                            ' Null pattern, scoped to the current expense group's
                                            ' id.
                                            strSQL = strSQL & "WHERE XGID='" & SqlQuoteValue(tblICC.Rows(i).Item("XGID")) & "') P  ON "
                                            strSQL = strSQL & "Expense.ExpID = P.ExpID "
                                            strSQL = strSQL & "WHERE (((P.ExpID) Is Null));"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)
                                        Else
                                            '****************************************
                                            'Check If ID already exists in group
                                            '****************************************

                                            strSQL = "SELECT COUNT(ExpID) FROM ExpenseGroupDetail WHERE ExpID = '" & Replace(pID, "'", "''") & "' AND XGID = '" & gf_CleanString(tblICC.Rows(i).Item("XGID")) & "';"
                                            strResult = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                                            ' A count of zero or an empty result means pID is not
                                            ' yet in this expense group.
                                            If strResult = "" Or strResult = "0" Then
                                                'ok

                                            Else

                                                Continue For

                                            End If

                                            ' Returns no rows when pID is not an expense, which
                                            ' leaves nothing to insert.
                                            strSQL = "SELECT ExpID FROM Expense WHERE ExpID = '" & Replace(pID, "'", "''") & "';"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        End If

                                        If Not tblSelect Is Nothing Then
                                            For j = 0 To tblSelect.Rows.Count - 1

                                                '****************************************
                                                'Add to Group Details table
                                                '****************************************
                                                strSQL = "INSERT INTO ExpenseGroupDetail(XGDetailID, ExpID, XGID, LastUpdated)"
                                                If gs_DataProvider.ToUpper = "SQL" Then
                                                    ' The key, expense id, group id and UTC time are
                                                    ' built the same way as in the Activity block.
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ExpID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("XGID")) & "','" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                                                Else
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ExpID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("XGID")) & "',#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#);"
                                                End If
                                                gf_ExecuteQuery(strSQL)

                                            Next
                                        End If


                                    Next

                                End If
                            End If

                        ' Employee and Vendor groups share the EmployeeGroup table. This block
                        ' takes only groups whose IsVendorGroup is not -1.
                        Case "Employee"
                            '****************************************
                            'Check For all Groups with Include ALL set for Employees
                            '****************************************

                            strSQL = "SELECT EGID FROM EmployeeGroup WHERE IncludesAll =-1 AND IsVendorGroup <> -1;"
                            ' Only non-vendor groups flagged IncludesAll are read here, so vendor
                            ' groups are never filled from this branch.
                            tblICC = gf_GetDataTable(strSQL, cnGlobal)

                            If Not tblICC Is Nothing Then
                                If tblICC.Rows.Count > 0 Then
                                    '****************************************
                                    'For Each Group id with Include All Set
                                    '****************************************
                                    For i = 0 To tblICC.Rows.Count - 1

                                        If DoAll Then
                                            strSQL = "SELECT Employee.EmployeeID "
                                            strSQL = strSQL & "FROM Employee LEFT JOIN "
                                            strSQL = strSQL & "(SELECT EmployeeID FROM EmployeeGroupDetail "
                                            strSQL = strSQL & "WHERE EGID='" & SqlQuoteValue(tblICC.Rows(i).Item("EGID")) & "') P  ON "
                                            strSQL = strSQL & "Employee.EmployeeID = P.EmployeeID "
                                            ' The extra IsSub <> -1 condition keeps records
                                            ' flagged IsSub out of employee groups even when they
                                            ' are missing from the group.
                                            strSQL = strSQL & "WHERE (((P.EmployeeID) Is Null) AND (Employee.IsSub <> -1));"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)
                                        Else
                                            '****************************************
                                            'Check If ID already exists in group
                                            '****************************************

                                            strSQL = "SELECT COUNT(EmployeeID) FROM EmployeeGroupDetail WHERE EmployeeID = '" & Replace(pID, "'", "''") & "' AND EGID = '" & gf_CleanString(tblICC.Rows(i).Item("EGID")) & "';"
                                            ' Membership is counted in EmployeeGroupDetail, which
                                            ' the Vendor block also writes to, so one count covers
                                            ' both kinds of group.
                                            strResult = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                                            If strResult = "" Or strResult = "0" Then
                                                'ok

                                            Else

                                                Continue For

                                            End If
                                            ' The IsSub <> -1 filter means an IsSub record passed
                                            ' with the Employee kind returns no rows and is not
                                            ' added to any employee group.
                                            strSQL = "SELECT EmployeeID FROM Employee WHERE IsSub <> -1 AND EmployeeID = '" & Replace(pID, "'", "''") & "';"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        End If


                                        If Not tblSelect Is Nothing Then
                                            For j = 0 To tblSelect.Rows.Count - 1

                                                '****************************************
                                                'Add to Group Details table
                                                '****************************************
                                                strSQL = "INSERT INTO EmployeeGroupDetail(EGDetailID, EmployeeID, EGID, LastUpdated)"
                                                If gs_DataProvider.ToUpper = "SQL" Then
                                                    ' The insert goes to EmployeeGroupDetail, the same
                                                    ' detail table the Vendor block uses.
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("EmployeeID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("EGID")) & "','" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                                                Else
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("EmployeeID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("EGID")) & "',#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#);"
                                                End If
                                                gf_ExecuteQuery(strSQL)

                                            Next
                                        End If

                                    Next

                                End If
                            End If
                        ' Reads the same EmployeeGroup table as the Employee block, but only
                        ' groups with IsVendorGroup = -1.
                        Case "Vendor"
                            '****************************************
                            'Check For all Groups with Include ALL set for Vendors
                            '****************************************

                            strSQL = "SELECT EGID FROM EmployeeGroup WHERE IncludesAll =-1 AND IsVendorGroup = -1;"
                            ' Each flagged vendor group gets the same steps as the Employee block,
                            ' with the filters reversed.
                            tblICC = gf_GetDataTable(strSQL, cnGlobal)

                            If Not tblICC Is Nothing Then
                                If tblICC.Rows.Count > 0 Then
                                    '****************************************
                                    'For Each Group id with Include All Set
                                    '****************************************
                                    For i = 0 To tblICC.Rows.Count - 1

                                        If DoAll Then
                                            strSQL = "SELECT Employee.EmployeeID "
                                            strSQL = strSQL & "FROM Employee LEFT JOIN "
                                            strSQL = strSQL & "(SELECT EmployeeID FROM EmployeeGroupDetail "
                                            strSQL = strSQL & "WHERE EGID='" & SqlQuoteValue(tblICC.Rows(i).Item("EGID")) & "') P  ON "
                                            strSQL = strSQL & "Employee.EmployeeID = P.EmployeeID "
                                            ' Only records with IsSub = -1 qualify for a vendor
                                            ' group, the reverse of the Employee block's filter.
                                            strSQL = strSQL & "WHERE (((P.EmployeeID) Is Null) AND (Employee.IsSub = -1));"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)
                                        Else
                                            '****************************************
                                            'Check If ID already exists in group
                                            '****************************************

                                            strSQL = "SELECT COUNT(EmployeeID) FROM EmployeeGroupDetail WHERE EmployeeID = '" & Replace(pID, "'", "''") & "' AND EGID = '" & gf_CleanString(tblICC.Rows(i).Item("EGID")) & "';"
                                            ' The membership count has the same form as in the
                                            ' Employee block, because both kinds share
                                            ' EmployeeGroupDetail.
                                            strResult = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                                            If strResult = "" Or strResult = "0" Then
                                                'ok

                                            Else

                                                Continue For

                                            End If
                                            ' A record without IsSub = -1 returns no rows here, so
                                            ' an ordinary employee passed with the Vendor kind is
                                            ' not added to vendor groups.
                                            strSQL = "SELECT EmployeeID FROM Employee WHERE IsSub = -1 AND EmployeeID = '" & Replace(pID, "'", "''") & "';"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        End If


                                        If Not tblSelect Is Nothing Then
                                            For j = 0 To tblSelect.Rows.Count - 1

                                                '****************************************
                                                'Add to Group Details table
                                                '****************************************
                                                strSQL = "INSERT INTO EmployeeGroupDetail(EGDetailID, EmployeeID, EGID, LastUpdated)"
                                                If gs_DataProvider.ToUpper = "SQL" Then
                                                    ' The detail row has the same shape as an employee
                                                    ' membership; the flags on the group and the record
                                                    ' are the only difference.
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("EmployeeID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("EGID")) & "','" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                                                Else
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("EmployeeID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("EGID")) & "',#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#);"
                                                End If
                                                gf_ExecuteQuery(strSQL)

                                            Next
                                        End If


                                    Next

                                End If
                            End If

                        ' Mirrors the Activity block, using ClientGroup, ClientGroupDetail, the
                        ' Client table and the CGID and ClientID columns.
                        Case "Client"
                            '****************************************
                            'Check For all Groups with Include ALL set
                            '****************************************

                            strSQL = "SELECT CGID FROM ClientGroup WHERE IncludesAll =-1;"
                            tblICC = gf_GetDataTable(strSQL, cnGlobal)

                            If Not tblICC Is Nothing Then
                                If tblICC.Rows.Count > 0 Then
                                    '****************************************
                                    'For Each Group id with Include All Set
                                    '****************************************
                                    For i = 0 To tblICC.Rows.Count - 1

                                        If DoAll Then
                                            strSQL = "SELECT Client.ClientID "
                                            strSQL = strSQL & "FROM Client LEFT JOIN "
                                            strSQL = strSQL & "(SELECT ClientID FROM ClientGroupDetail "
                                            strSQL = strSQL & "WHERE CGID='" & SqlQuoteValue(tblICC.Rows(i).Item("CGID")) & "') P  ON "
                                            strSQL = strSQL & "Client.ClientID = P.ClientID "
                                            strSQL = strSQL & "WHERE (((P.ClientID) Is Null));"
                                            ' One row comes back for each client not yet linked to
                                            ' this group, and each becomes an insert below.
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        Else
                                            '****************************************
                                            'Check If ID already exists in group
                                            '****************************************

                                            strSQL = "SELECT COUNT(ClientID) FROM ClientGroupDetail WHERE ClientID = '" & Replace(pID, "'", "''") & "' AND CGID = '" & gf_CleanString(tblICC.Rows(i).Item("CGID")) & "';"
                                            strResult = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                                            If strResult = "" Or strResult = "0" Then
                                                'ok

                                            Else

                                                ' The client is already in this group, so the loop
                                                ' moves to the next flagged group.
                                                Continue For

                                            End If
                                            strSQL = "SELECT ClientID FROM Client WHERE ClientID = '" & Replace(pID, "'", "''") & "';"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        End If

                                        ' A Nothing result from either query path skips the insert
                                        ' for this group only.
                                        If Not tblSelect Is Nothing Then

                                            For j = 0 To tblSelect.Rows.Count - 1

                                                '****************************************
                                                'Add to Group Details table
                                                '****************************************
                                                strSQL = "INSERT INTO ClientGroupDetail(CGDetailID, ClientID, CGID, LastUpdated)"
                                                If gs_DataProvider.ToUpper = "SQL" Then
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ClientID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("CGID")) & "','" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                                                Else
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ClientID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("CGID")) & "',#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#);"
                                                End If
                                                gf_ExecuteQuery(strSQL)

                                            Next
                                        End If

                                    Next

                                End If
                            End If

                        ' Mirrors the Activity block, using ProjectGroup, ProjectGroupDetail, the
                        ' Project table and the PGID and ProjectID columns.
                        Case "Project"
                            '****************************************
                            'Check For all Groups with Include ALL set
                            '****************************************

                            strSQL = "SELECT PGID FROM ProjectGroup WHERE IncludesAll =-1;"
                            tblICC = gf_GetDataTable(strSQL, cnGlobal)

                            If Not tblICC Is Nothing Then
                                If tblICC.Rows.Count > 0 Then
                                    '****************************************
                                    'For Each Group id with Include All Set
                                    '****************************************
                                    For i = 0 To tblICC.Rows.Count - 1

                                        If DoAll Then
                                            strSQL = "SELECT Project.ProjectID "
                                            strSQL = strSQL & "FROM Project LEFT JOIN "
                                            strSQL = strSQL & "(SELECT ProjectID FROM ProjectGroupDetail "
                                            strSQL = strSQL & "WHERE PGID='" & SqlQuoteValue(tblICC.Rows(i).Item("PGID")) & "') P  ON "
                                            strSQL = strSQL & "Project.ProjectID = P.ProjectID "
                                            strSQL = strSQL & "WHERE (((P.ProjectID) Is Null));"
                                            ' In the DoAll path, every project missing from this
                                            ' group is returned.
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        Else
                                            '****************************************
                                            'Check If ID already exists in group
                                            '****************************************

                                            strSQL = "SELECT COUNT(ProjectID) FROM ProjectGroupDetail WHERE ProjectID = '" & Replace(pID, "'", "''") & "' AND PGID = '" & gf_CleanString(tblICC.Rows(i).Item("PGID")) & "';"
                                            strResult = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                                            If strResult = "" Or strResult = "0" Then
                                                'ok

                                            Else

                                                Continue For

                                            End If
                                            ' The single project is confirmed to exist before
                                            ' anything is inserted for it.
                                            strSQL = "SELECT ProjectID FROM Project WHERE ProjectID = '" & Replace(pID, "'", "''") & "';"
                                            tblSelect = gf_GetDataTable(strSQL, cnGlobal)

                                        End If

                                        If Not tblSelect Is Nothing Then
                                            For j = 0 To tblSelect.Rows.Count - 1

                                                '****************************************
                                                'Add to Group Details table
                                                '****************************************
                                                strSQL = "INSERT INTO ProjectGroupDetail(PGDetailID, ProjectID, PGID, LastUpdated)"
                                                If gs_DataProvider.ToUpper = "SQL" Then
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ProjectID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("PGID")) & "','" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
                                                Else
                                                    strSQL = strSQL & " VALUES ('{" & System.Guid.NewGuid().ToString & "}','" & SqlQuoteValue(tblSelect.Rows(j).Item("ProjectID")) & "','" & SqlQuoteValue(tblICC.Rows(i).Item("PGID")) & "',#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#);"
                                                End If
                                                ' Project group rows get the same braced GUID key
                                                ' and UTC timestamp as every other kind.
                                                gf_ExecuteQuery(strSQL)

                                            Next
                                        End If

                                    Next

                                End If
                            End If
                    End Select
            End Select


        Catch ex As Exception
            ' The exception is passed on instead of being thrown again, so the caller gets no sign
            ' that some groups or records were not processed.
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    'Doubles single quotes so a stored value can be placed inside a quoted SQL literal
    Private Function SqlQuoteValue(ByVal pValue As Object) As String
        ' Convert.ToString turns a DataRow item or other object into text before the quotes are
        ' doubled; for example, O'Brien becomes O''Brien, which stays inside the single-quoted SQL
        ' literal.
        Return Replace(Convert.ToString(pValue), "'", "''")
    End Function


End Module
