' Looks up bill and cost rates for a timecard entry, counts the rows a query returns, and marks a
' record's group memberships in a checked list. gp_GetCorrectRates works in three stages, each of
' which may overwrite the ByRef results. The first stage picks the bill rate from employee or
' activity rates according to the project's ACRateSwitch. The second picks the cost rate the same
' way, and the third takes one matching fee schedule detail row for the project's fee schedule.
' SQL is built by concatenation, with single quotes doubled in every spliced value, and runs on
' the shared cnGlobal connection. Failures are caught and reported or turned into a return value
' rather than thrown to callers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module mdlGDatabase

    'Select Rates Function
    Public Function gp_GetCorrectRates(ByVal pEmployeeID As String, _
                                    ByVal pActivityID As String, _
                                    ByVal pProjectID As String, _
                                    ByVal pIsOT As Boolean, _
                                    ByRef pBillRate As Decimal, _
                                    ByRef pCostRate As Decimal, _
                                    ByRef pRuleName As String) As Object
        ' Results come back only through pBillRate and pCostRate; the function's return value and
        ' pRuleName are never assigned. Any run-time error jumps to PROC_ERR.
        On Error GoTo PROC_ERR

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim sDefaultFSID As String
        Dim sRate As String
        Dim sFSBillRate As String
        Dim sEmpBillRate As String
        Dim sOTMultiplier As String
        Dim dsRates As DataSet
        Dim daGRates As OleDbDataAdapter

        Dim pEmpID As String
        Dim pProjID As String
        Dim pActID As String

        Dim sFSCostRate, sEmpCostRate As String
        Dim sDirectExpenseMultiplier As String


        Dim sBillSQL, sCostSQL As String

        'Global rates are Project and Activity rates.  Default to those rates.
        'If Project or Activity rates are not found, check employee's rates for overtime/regular time.
        'Pick one, whichever comes first.  None found, return zero.

        If pIsOT = True Then
            'Always check Project's setting.
            sBillSQL = "SELECT ACRateSwitch FROM Project " & "WHERE ProjectID = '" & Replace(pProjectID, "'", "''") & "';"
            ' Appending "" makes sRate a string even when the scalar is Nothing. An empty or "0"
            ' ACRateSwitch means the project uses employee rates, so overtime billing takes
            ' EmpOTBillRate, then EmpBillRate, then zero.
            sRate = gf_ExecuteQueryScalar(sBillSQL) & ""
            'If the project is using Activity and Employee Rates
            If sRate.Trim() = "" Or sRate.Trim() = "0" Then
                'First try overtime billing rate.
                sBillSQL = "SELECT EmpOTBillRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
                sRate = gf_ExecuteQueryScalar(sBillSQL)
                If sRate <> "" Then
                    pBillRate = CDec(sRate)
                Else
                    sBillSQL = "SELECT EmpBillRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
                    sRate = gf_ExecuteQueryScalar(sBillSQL)
                    If sRate <> "" Then
                        pBillRate = CDec(sRate)
                    Else
                        pBillRate = 0
                    End If
                End If
            Else
                'First try overtime billing rate.
                Dim sOne As String
                Dim sTwo As String
                Dim sIgnoreOTforScenarios As String
                ' With the switch on, the activity's OTBR is the overtime bill rate; an empty or
                ' zero result falls back to EmpBillRate, then to zero.
                sBillSQL = "SELECT OTBR FROM Activity WHERE ActivityID = '" & Replace(pActivityID, "'", "''") & "' "
                sOne = "FRMTIMECARD" : sTwo = "IGNORE_OT"
                ' A blank FRMTIMECARD/IGNORE_OT setting counts as "0". CBool throws for text that
                ' is neither numeric nor boolean, which lands in PROC_ERR.
                sIgnoreOTforScenarios = GetRegistrySettings.gf_GetSettings(sOne, sTwo) & ""
                If sIgnoreOTforScenarios.Trim() = "" Then sIgnoreOTforScenarios = "0"
                If CBool(sIgnoreOTforScenarios) Then
                    ' When the setting is true, the activities in gs_DefaultGENHOL,
                    ' gs_DefaultGENVAC, gs_DefaultGENSICK and gs_DefaultGENCOMP are excluded. For
                    ' those activities the query finds no row, and the rate falls through to
                    ' EmpBillRate.
                    sBillSQL = sBillSQL & "AND (ActivityID <> '" & Replace(gs_DefaultGENHOL, "'", "''") & "' "
                    sBillSQL = sBillSQL & "AND ActivityID <> '" & Replace(gs_DefaultGENVAC, "'", "''") & "' "
                    sBillSQL = sBillSQL & "AND ActivityID <> '" & Replace(gs_DefaultGENSICK, "'", "''") & "' "
                    ' added comp time in v8.0.293(19sep2007)
                    sBillSQL = sBillSQL & "AND ActivityID <> '" & Replace(gs_DefaultGENCOMP, "'", "''") & "')"
                End If
                sBillSQL = sBillSQL & ";"
                sRate = gf_ExecuteQueryScalar(sBillSQL)
                If sRate <> "" And sRate <> "0" Then
                    pBillRate = CDec(sRate)
                Else
                    sBillSQL = "SELECT EmpBillRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
                    sRate = gf_ExecuteQueryScalar(sBillSQL)
                    If sRate <> "" Then
                        pBillRate = CDec(sRate)
                    Else
                        pBillRate = 0
                    End If
                End If
            End If
        Else
            ' Regular time starts from EmpBillRate, or zero if empty. A non-empty, non-zero
            ' AC_BillRate replaces it only when the project's switch is on. Example: EmpBillRate
            ' 80, switch 1 and AC_BillRate 95 give 95, while AC_BillRate 0 keeps 80.
            sBillSQL = "SELECT EmpBillRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
            sRate = gf_ExecuteQueryScalar(sBillSQL)
            If sRate <> "" Then
                pBillRate = CDec(sRate)
            Else
                pBillRate = 0
            End If

            'Always check Project's setting.
            sBillSQL = "SELECT ACRateSwitch FROM Project " & "WHERE ProjectID = '" & Replace(pProjectID, "'", "''") & "';"
            sRate = gf_ExecuteQueryScalar(sBillSQL)

            If sRate = "" Or sRate = "0" Then
            Else
                sBillSQL = "SELECT AC_BillRate FROM Activity " & "WHERE ActivityID = '" & Replace(pActivityID, "'", "''") & "';"
                sRate = gf_ExecuteQueryScalar(sBillSQL)
                If sRate <> "" And sRate <> "0" Then
                    pBillRate = CDec(sRate)
                End If
            End If
        End If

        If pIsOT = True Then
            ' Overtime cost uses EmpOTCostRate times OverheadFactor when that product is above
            ' zero. Otherwise it uses EmpCostRate times OverheadFactor, and otherwise zero.
            ' Example: EmpOTCostRate 30 and OverheadFactor 1.4 give 42.
            If sRate.Trim() = "" Or sRate.Trim() = "0" Or pIsOT = True Then
                'First try overtime cost rate.
                sCostSQL = "SELECT EmpOTCostRate*OverheadFactor AS EmpOTCostRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
                sRate = gf_ExecuteQueryScalar(sCostSQL)
                If sRate <> "" AndAlso CType(sRate, Decimal) > 0 Then
                    pCostRate = CDec(sRate)
                Else
                    sCostSQL = "SELECT EmpCostRate*OverheadFactor AS EmpCostRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
                    sRate = gf_ExecuteQueryScalar(sCostSQL)
                    If sRate <> "" Then
                        pCostRate = CDec(sRate)
                    Else
                        pCostRate = 0
                    End If
                End If
            Else
                sCostSQL = "SELECT AC_CostRate FROM Activity " & "WHERE ActivityID = '" & Replace(pActivityID, "'", "''") & "';"
                sRate = gf_ExecuteQueryScalar(sCostSQL)
                If sRate <> "" AndAlso CType(sRate, Decimal) > 0 Then
                    pCostRate = CDec(sRate)
                Else
                    'First try overtime cost rate.
                    sCostSQL = "SELECT EmpOTCostRate*OverheadFactor AS EmpOTCostRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
                    sRate = gf_ExecuteQueryScalar(sCostSQL)
                    If sRate <> "" AndAlso CType(sRate, Decimal) > 0 Then
                        pCostRate = CDec(sRate)
                    Else
                        sCostSQL = "SELECT EmpCostRate*OverheadFactor AS EmpCostRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
                        sRate = gf_ExecuteQueryScalar(sCostSQL)
                        If sRate <> "" Then
                            pCostRate = CDec(sRate)
                        Else
                            pCostRate = 0
                        End If
                    End If
                End If
            End If
        Else
            ' Regular cost mirrors regular billing: the employee cost rate with overhead applied
            ' is replaced by a non-zero AC_CostRate when the project's switch is on.
            sCostSQL = "SELECT EmpCostRate*OverheadFactor AS EmpCostRate FROM Employee " & "WHERE EmployeeID = '" & Replace(pEmployeeID, "'", "''") & "';"
            sRate = gf_ExecuteQueryScalar(sCostSQL)
            If sRate <> "" Then
                pCostRate = CDec(sRate)
            Else
                pCostRate = 0
            End If

            'Always check Project's setting.
            sCostSQL = "SELECT ACRateSwitch FROM Project " & "WHERE ProjectID = '" & Replace(pProjectID, "'", "''") & "';"
            sRate = gf_ExecuteQueryScalar(sCostSQL)

            ' CDec makes any zero value, such as 0.00, count as off. A non-numeric switch throws
            ' into PROC_ERR.
            If sRate = "" OrElse CDec(sRate) = 0 Then
            Else
                sCostSQL = "SELECT AC_CostRate FROM Activity " & "WHERE ActivityID = '" & Replace(pActivityID, "'", "''") & "';"
                sRate = gf_ExecuteQueryScalar(sCostSQL)
                If sRate <> "" AndAlso CDec(sRate) <> 0 Then
                    pCostRate = CDec(sRate)
                End If
            End If
        End If

        Dim sDefFSID, sFSBRMarkup As String

        ' The project's FSID names the fee schedule whose detail rows can override everything
        ' chosen above.
        sDefFSID = "SELECT FSID FROM Project WHERE ProjectID = '" & Replace(pProjectID, "'", "''") & "';"
        sDefaultFSID = gf_ExecuteQueryScalar(sDefFSID)

        'Try to pick the most specific fee schedule rate.
        pEmpID = pEmployeeID
        pProjID = pProjectID
        pActID = pActivityID

        Dim sSQL As String

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Employee is the record of a member of the row's employee group, while Employee_1 is the
        ' record of the employee named directly on the row. This lets a detail row match either
        ' directly or through a group.
        sSQL = "SELECT fsd.FSID, fsd.ActivityID, fsd.FSBillRate, fsd.FSCostRate, fsd.FSOTMulti, " & _
        "fsd.EmployeeID, fsd.FSDirectMulti, fsd.EGID, fsd.AGID, fsd.FSBRMarkup, " & _
        "ActivityGroupDetail.ActivityID , EmployeeGroupDetail.EmployeeID, " & _
        "Employee.EmpBillRate, Employee.EmpCostRate*Employee.OverheadFactor AS EmpCostRate, " & _
        "Employee.EmpOTBillRate, Employee_1.EmpBillRate, Employee_1.EmpOTCostRate*Employee_1.OverheadFactor AS EmpOTCostRate, " & _
        "Employee_1.EmpBillRate AS EmpDirectBillRate, Employee_1.EmpCostRate*Employee_1.OverheadFactor AS EmpDirectCostRate " & _
         " FROM Employee RIGHT JOIN (((FeeScheduleDetail AS fsd LEFT JOIN ActivityGroupDetail " & _
        "ON fsd.AGID = ActivityGroupDetail.AGID) LEFT JOIN EmployeeGroupDetail ON " & _
        "fsd.EGID = EmployeeGroupDetail.EGID) LEFT JOIN Employee AS Employee_1 ON " & _
        "fsd.EmployeeID = Employee_1.EmployeeID) ON " & _
        "Employee.EmployeeID = EmployeeGroupDetail.EmployeeID "

        ' Rows are kept when the trimmed activity matches directly or through its activity group
        ' and the trimmed employee matches directly or through an employee group. There is no
        ' ORDER BY, so which matching row comes first is up to the database.
        sSQL = sSQL & " WHERE ((FSID = '" & Replace(sDefaultFSID, "'", "''") & "') "
        sSQL = sSQL & " AND ((fsd.ActivityID = '" & Replace(Trim(pActID), "'", "''") & "' OR "
        sSQL = sSQL & "ActivityGroupDetail.ActivityID = '" & Replace(Trim(pActID), "'", "''") & "') AND "
        sSQL = sSQL & "(fsd.EmployeeID = '" & Replace(Trim(pEmpID), "'", "''") & "' OR "
        sSQL = sSQL & "EmployeeGroupDetail.EmployeeID = '" & Replace(Trim(pEmpID), "'", "''") & "')));"


        dsRates = New DataSet
        daGRates = New OleDbDataAdapter
        Dim cmd As New OleDbCommand(sSQL, cnGlobal)
        daGRates.SelectCommand = cmd
        daGRates.Fill(dsRates, "FSDetail")
        ' With no matching detail row, the rates from the first two stages stand as the result.
        If dsRates.Tables("FSDetail").Rows.Count = 0 Then
            Exit Function
        End If
        ' Only row 0 is consulted. Appending "" turns DBNull fields into empty strings, so an
        ' empty string below means the column was null.
        With dsRates.Tables("FSDetail")
            sFSBillRate = .Rows(0).Item("FSBillRate") & ""

            sFSCostRate = .Rows(0).Item("FSCostRate") & ""
            sOTMultiplier = .Rows(0).Item("FSOTMulti") & ""
            sDirectExpenseMultiplier = .Rows(0).Item("FSDirectMulti") & ""
            sFSBRMarkup = .Rows(0).Item("FSBRMarkup") & ""

            If sFSBillRate <> "" Then
                'There's an employee fee schedule rate
                If pIsOT = True Then
                    ' With an overtime multiplier that is neither empty nor "0", both rates are
                    ' fee schedule values scaled by FSOTMulti. Example: FSBillRate 100 and
                    ' FSOTMulti 1.5 give a bill rate of 150.
                    If sOTMultiplier <> "" And sOTMultiplier <> "0" Then
                        'So use the employee regular rate times the OT multiplier
                        sEmpBillRate = .Rows(0).Item("FSBillRate") & ""
                        If sEmpBillRate = "" Then
                            sEmpBillRate = .Rows(0).Item("Employee_1.EmpBillRate")
                        End If
                        pBillRate = CDbl(sEmpBillRate) * CDbl(.Rows(0).Item("FSOTMulti"))


                        'compute the cost rate
                        sEmpCostRate = .Rows(0).Item("FSCostRate") & ""
                        ' A null FSCostRate falls back to the employee's overhead-adjusted
                        ' EmpOTCostRate. If both are null, the cost rate from the earlier stage
                        ' stays.
                        If sEmpCostRate = "" Then
                            sEmpCostRate = .Rows(0).Item("EmpOTCostRate") & ""
                        End If
                        sEmpCostRate = Trim(sEmpCostRate) & ""
                        If sEmpCostRate = "" Then
                        Else
                            pCostRate = CDbl(sEmpCostRate) * CDbl(.Rows(0).Item("FSOTMulti"))
                        End If
                    Else
                        'Otherwise use the employee rate in the fee schedule.
                        pBillRate = .Rows(0).Item("FSBillRate")
                        ' Without a usable multiplier, the fee schedule bill rate is used as is,
                        ' and its cost rate is used only when present and non-zero.
                        If IsDBNull(.Rows(0).Item("FSCostRate")) Then
                            'If the cost rate is null in the fee schedule detail,
                            'then don't use the fee schedule cost rate.
                        Else
                            If CDec(.Rows(0).Item("FSCostRate")) = 0 Then
                            Else
                                pCostRate = .Rows(0).Item("FSCostRate")
                            End If
                        End If
                    End If
                Else
                    'This is regular time.
                    pBillRate = .Rows(0).Item("FSBillRate")
                    If IsDBNull(.Rows(0).Item("FSCostRate")) Then
                        'If the cost rate is null in the fee schedule detail,
                        'then don't use the fee schedule cost rate.
                    Else
                        ' In regular time a present FSCostRate is assigned even when it is zero,
                        ' so a stored zero replaces the earlier cost rate.
                        pCostRate = .Rows(0).Item("FSCostRate")
                        If CDec(.Rows(0).Item("FSCostRate")) = 0 Then
                        Else
                            pCostRate = .Rows(0).Item("FSCostRate")
                        End If
                    End If
                End If
            ElseIf pIsOT = True And sOTMultiplier <> "" Then
                ' With no fee schedule bill rate but an overtime multiplier, the base is the group
                ' member's EmpBillRate. When that is null, it is the direct employee's
                ' EmpDirectBillRate. Example: 80 times 1.5 gives 120. A multiplier of "0" is not
                ' excluded here and yields zero.
                sEmpBillRate = .Rows(0).Item("FSBillRate") & ""
                If sEmpBillRate = "" Then
                    sEmpBillRate = If(IsDBNull(.Rows(0).Item("EmpBillRate")), .Rows(0).Item("EmpDirectBillRate"), .Rows(0).Item("EmpBillRate"))
                End If

                pBillRate = CDbl(sEmpBillRate) * CDbl(.Rows(0).Item("FSOTMulti"))

                'compute the cost rate
                sEmpCostRate = .Rows(0).Item("FSCostRate") & ""
                ' The cost side follows the same rule as the multiplied overtime case above. It
                ' uses FSCostRate, else EmpOTCostRate, times FSOTMulti, and leaves the earlier
                ' cost when both are null.
                If sEmpCostRate = "" Then
                    sEmpCostRate = .Rows(0).Item("EmpOTCostRate") & ""
                End If
                sEmpCostRate = Trim(sEmpCostRate) & ""
                If sEmpCostRate = "" Then
                Else
                    pCostRate = CDbl(sEmpCostRate) * CDbl(.Rows(0).Item("FSOTMulti"))
                End If
            Else
                'There's not an employee fee schedule rate.
                'Check for a group fee schedule rate.
                If sFSBRMarkup <> "" Then
                    'There is an activity/employee fee schedule markup.
                    pBillRate = CDbl(If(IsDBNull(.Rows(0).Item("EmpBillRate")), .Rows(0).Item("EmpDirectBillRate"), .Rows(0).Item("EmpBillRate"))) * CDbl(.Rows(0).Item("FSBRMarkup"))
                ElseIf sDirectExpenseMultiplier <> "" Then
                    'There is a fee schedule direct expense multiplier 
                    'rate, and there is no employee fee schedule detail 
                    'or group fee schedule detail for the activity/employee
                    'combination.
                    pBillRate = CDbl(If(IsDBNull(.Rows(0).Item("EmpCostRate")), .Rows(0).Item("EmpDirectCostRate"), .Rows(0).Item("EmpCostRate"))) * CDbl(.Rows(0).Item("FSDirectMulti"))
                End If
                ' Above, the bill rate became the employee bill rate times FSBRMarkup, for example
                ' 80 times 1.25 gives 100. Failing a markup, it became the overhead-adjusted cost
                ' rate times FSDirectMulti, for example 40 times 2.5 gives 100. With neither, the
                ' earlier bill rate stays. A present FSCostRate then replaces the cost rate.
                If IsDBNull(.Rows(0).Item("FSCostRate")) Then
                    'If the cost rate is null in the fee schedule detail,
                    'then don't use the fee schedule cost rate.
                Else
                    pCostRate = .Rows(0).Item("FSCostRate")
                End If

            End If


        End With
        dsRates = Nothing
        daGRates = Nothing
        Exit Function

PROC_ERR:
        ' The error is reported through gp_ErrHandler and the cursor is restored. The ByRef rates
        ' keep whatever the stages set before the failure.
        gp_ErrHandler(Err.Number, ErrorToString(), "gp_GetCorrectRates", False, True)


        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Function


    End Function

    ''' <summary>
    ''' Despite its name, this returns the number of rows the query yields, counted by filling a
    ''' throwaway DataSet. The cursor is reset whether or not the query succeeds.
    ''' </summary>
    Public Function MySQLExecuteScalar(ByVal strSQL As String) As Integer

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim rowCount As Integer

        Try
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            da = New OleDbDataAdapter(strSQL, cnGlobal)
            ds = New DataSet

            da.Fill(ds, "dtES")
            rowCount = ds.Tables("dtES").Rows.Count

        Catch ex As Exception
            ' Returning -1 lets callers tell a failed query from one that returned no rows.
            rowCount = -1
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        Return rowCount

    End Function
    '* Get the group property of the employee, project and client
    Public Sub gp_GetLstGroup(ByVal pID As String, _
                                ByVal TableName As String, ByRef lstGroups As CheckedListBox)
        Dim nCount As Integer

        'The counter for loop
        Dim nLoop As Integer

        'The GID reader for Group
        Dim objDataReader As OleDbDataReader
        Dim objCmd As OleDbCommand
        Dim sGIDName As String, strSQL As String

        ' The item count is taken once. An empty list gives -1, so both loops are skipped.
        nCount = lstGroups.Items.Count - 1
        Try
            ' TableName is matched without regard to case, and VENDOR reads EmployeeGroupDetail
            ' just like EMPLOYEE. Any other name leaves strSQL unset, so running the command fails
            ' and the catch reports it.
            Select Case TableName.ToUpper
                Case "PROJECT"
                    strSQL = "SELECT PGID FROM ProjectGroupDetail where ProjectID = '"
                    strSQL = strSQL & Replace(pID, "'", "''") & "' ORDER BY PGID;"
                    sGIDName = "PGID"
                Case "CLIENT"
                    strSQL = "SELECT CGID FROM ClientGroupDetail where ClientID = '"
                    strSQL = strSQL & Replace(pID, "'", "''") & "' ORDER BY CGID;"
                    sGIDName = "CGID"
                Case "EMPLOYEE"
                    strSQL = "SELECT EGID FROM EmployeeGroupDetail where EmployeeID = '"
                    strSQL = strSQL & Replace(pID, "'", "''") & "' ORDER BY EGID;"
                    sGIDName = "EGID"

                Case "VENDOR"
                    strSQL = "SELECT EGID FROM EmployeeGroupDetail where EmployeeID = '"
                    strSQL = strSQL & Replace(pID, "'", "''") & "' ORDER BY EGID;"
                    sGIDName = "EGID"

            End Select
            gp_cnGlobal(True)
            objCmd = New OleDbCommand(strSQL, cnGlobal)
            objDataReader = objCmd.ExecuteReader()

            ' All items are unchecked first, so checks left from a previously shown record do not
            ' persist.
            For nLoop = 0 To nCount
                'Default is not check
                lstGroups.SetItemCheckState(nLoop, CheckState.Unchecked)
            Next

            nLoop = 0

            ' Every group ID the query returns is compared with every item, so an ID that appears
            ' in several items checks all of them.
            While objDataReader.Read()
                For nLoop = 0 To nCount
                    ' Each item's group ID is taken as the text between its last "(" and its
                    ' last ")", so "Design (old) (DES)" is matched against DES. An item with no ")"
                    ' makes the length negative, Substring throws, and the catch below stops the
                    ' marking for all remaining rows.
                    If objDataReader.Item(sGIDName) = lstGroups.GetItemText(lstGroups.Items(nLoop)).Substring(lstGroups.GetItemText(lstGroups.Items(nLoop)).LastIndexOf("(") + 1, lstGroups.GetItemText(lstGroups.Items(nLoop)).LastIndexOf(")") - (lstGroups.GetItemText(lstGroups.Items(nLoop)).LastIndexOf("(") + 1)) Then
                        lstGroups.SetItemCheckState(nLoop, CheckState.Checked)
                    End If
                Next
                lstGroups.Refresh()
            End While
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The reader is closed even after an error, so the shared connection is free for the
            ' next command.
            If objDataReader IsNot Nothing Then
                objDataReader.Close()
            End If
            objDataReader = Nothing
            If objCmd IsNot Nothing Then
                objCmd.Dispose()
            End If
            objCmd = Nothing
        End Try

    End Sub


End Module
