' Copies every employee row from the bmemp table into the Employee table. Rows are read in one
' pass through W2Conn, and each finished INSERT is run against BQConn. For each row it gathers
' names, an address, phone, email, pay, status, supervisor, title and department. Some come
' straight from the row; others come from lookups through GlbProc.cnW2 or GlbProc.cnCardFile,
' chosen by GlbProc.thisDBType, so those shared connections and that setting must be ready before
' the call. The progress form's label and bar are updated on each row, and its CancelStatus is
' checked there, so the user can stop the run between rows.
Namespace BQEmployee
Public Class clsBQEmployee
    ''' <summary>
    ''' Returns nothing; the result is the rows inserted through BQConn. Lookups do not use W2Conn
    ''' but the shared GlbProc connections, so passing a different W2Conn changes only where bmemp
    ''' itself is read from.
    ''' </summary>
    Public Sub GetEmployees(ByRef BQConn As OleDb.OleDbConnection, ByRef W2Conn As OleDb.OleDbConnection, ByRef objProg As frmProgess)


        Try
            objProg.lblProgress.Text = "Processing Employees"
            ' DoEvents lets the form repaint the new label text and handle pending input before
            ' the long table load starts.
            System.Windows.Forms.Application.DoEvents()
            Dim dtStartTime As Date = Now
            Dim i As Integer
            Dim cnt As Integer = 0
            Dim BQSQL As String = "SELECT * FROM bmemp;"
            ' The whole bmemp table is loaded into memory once; its row count sets both the loop
            ' bound and the progress bar maximum.
            Dim dtUsers As DataTable = GlbProc.gf_GetDataTable(W2Conn, BQSQL, 0, 5000, 800000, True)
            Dim UserCount As Integer = dtUsers.Rows.Count
            objProg.prgBar.Maximum = UserCount
            Dim EmployeeID, SuperVisorID, LastName, FirstName, MI, AdressStreet, AddressStreet2, AddressCity As String
            Dim AddressState, AddressZip, AddressCountry, PhoneNumber_Home, PhoneNumber_Fax, Email, Title_temp, PayRate, CostRate As String
            Dim DateHired, DateReleased, Status As String
            Dim strPayPeriod, Salary, SocialSecurityNumber, Memo, Department, LastUpdated, EPStateStatus As String

            Dim strQuery, strAddrID As String
            ' With zero rows the loop body never runs and nothing is inserted.
            For i = 0 To UserCount - 1
                Try
                    ' The cancel check runs before any work on a row. Yes sets
                    ' GlbProc.CancelPressed and leaves the whole Sub, keeping rows already
                    ' inserted; No clears CancelStatus and this row carries on normally.
                    If objProg.CancelStatus > 0 Then
                        If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                            GlbProc.CancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If
                    ' Every field is cleared per row so a value from the previous employee cannot
                    ' leak in when a lookup below finds nothing or is skipped.
                    EmployeeID = ""
                    MI = ""
                    LastName = ""
                    FirstName = ""
                    AdressStreet = ""
                    AddressStreet2 = ""
                    AddressCity = ""
                    AddressCountry = ""
                    AddressState = ""
                    AddressZip = ""
                    PhoneNumber_Fax = ""
                    PhoneNumber_Home = ""
                    Email = ""
                    Title_temp = ""
                    PayRate = ""
                    CostRate = ""
                    Salary = ""
                    SocialSecurityNumber = ""
                    SuperVisorID = ""
                    strPayPeriod = ""
                    Memo = ""
                    Department = ""
                    DateHired = ""
                    DateReleased = ""
                    Status = ""
                    strAddrID = ""
                    EPStateStatus = ""

                    objProg.lblProgress.Text() = "Processing Employee " & GlbProc.gf_CalcTimeLeft(dtStartTime, i, UserCount)

                    objProg.prgBar.Value = i
                    System.Windows.Forms.Application.DoEvents()

                    ' Appending "" turns a DBNull column into an empty string, so Trim and the
                    ' later comparisons never see a null.
                    EmployeeID = (dtUsers.Rows(i)("CEMPID") & "")
                    EmployeeID = EmployeeID.Trim

                    MI = (dtUsers.Rows(i)("CMIDNAME") & "")
                    MI = MI.Trim

                    ' Only the first letter of the middle name is kept, e.g. "Anne" becomes "A";
                    ' the empty check avoids calling Substring on an empty string, which would
                    ' throw.
                    If MI <> "" Then
                        MI = MI.Substring(0, 1)
                    End If

                    FirstName = (dtUsers.Rows(i)("CFIRSTNAME") & "")
                    FirstName = FirstName.Trim
                    LastName = (dtUsers.Rows(i)("CLASTNAME") & "")
                    LastName = LastName.Trim
                    ' The two rates are not trimmed; NHRBSRATE ends up in EmpBillRate and
                    ' NHRPYRATE in EmpCostRate, both sent as numbers.
                    PayRate = (dtUsers.Rows(i)("NHRBSRATE") & "")
                    CostRate = (dtUsers.Rows(i)("NHRPYRATE") & "")
                    SocialSecurityNumber = (dtUsers.Rows(i)("CSSNUM") & "")
                    SocialSecurityNumber = SocialSecurityNumber.Trim
                    Memo = (dtUsers.Rows(i)("MNOTES") & "")
                    Memo = Memo.Trim
                    ' For Wind2NonSQL the address takes two hops: the row's SYCARD_ID finds a
                    ' CSYATP1_ID in sycard, and that id selects the SyAddr row. If either value is
                    ' empty, strAddrID stays empty and the address query is skipped further down.
                    If GlbProc.thisDBType = GlbProc.DBType.Wind2NonSQL Then
                        strAddrID = (dtUsers.Rows(i)("SYCARD_ID") & "")
                        If strAddrID.Trim <> "" Then
                            strQuery = " select CSYATP1_ID from sycard where SYCARD_ID=" & strAddrID
                            Dim objCMD As New OleDb.OleDbCommand(strQuery, GlbProc.cnCardFile)
                            strAddrID = (objCMD.ExecuteScalar & "")
                        End If
                        strQuery = "SELECT SYADDR_ID,CADDR1,CADDR2,CCITY,CSTATE,CZIP,CCOUNTRY,CPHONE,CFAX,CEMAIL FROM SyAddr WHERE SYADDR_ID=" & strAddrID
                    End If
                    ' The SQL editions take only the home address (lHome=1), and their phone and
                    ' email come from the bmemp row further down.
                    If GlbProc.thisDBType = GlbProc.DBType.DeltekFMSSQL Or GlbProc.thisDBType = GlbProc.DBType.Wind2SQL Then
                        ' The row's BMEMP_ID is placed straight into the query text, so this
                        ' lookup is keyed on the same employee as the bmemp row.
                        strQuery = "SELECT CADDR1,CADDR2,CCITY,CSTATE,CZIP,CCOUNTRY FROM Syempad WHERE BMEMP_ID=" & dtUsers.Rows(i)("BMEMP_ID") & " AND lHome=1"
                    End If

                    Dim objCMD2 As OleDb.OleDbCommand


                    If GlbProc.thisDBType = GlbProc.DBType.Wind2NonSQL Then
                        objCMD2 = New OleDb.OleDbCommand(strQuery, GlbProc.cnCardFile)
                    End If

                    If GlbProc.thisDBType = GlbProc.DBType.DeltekFMSSQL Or GlbProc.thisDBType = GlbProc.DBType.Wind2SQL Then
                        objCMD2 = New OleDb.OleDbCommand(strQuery, GlbProc.cnW2)
                    End If
                    ' objCMD2 is set only for the database types above. With any other type it is
                    ' still Nothing here, and the row fails into the log.
                    Dim drAddr As OleDb.OleDbDataReader = Nothing
                    ' When the reader is not opened, drAddr stays Nothing, the While below is
                    ' skipped and all address, phone and email fields remain empty.
                    If Not (GlbProc.thisDBType = GlbProc.DBType.Wind2NonSQL AndAlso strAddrID.Trim = "") Then drAddr = objCMD2.ExecuteReader

                    ' If the query returns more than one row, each pass overwrites the fields, so
                    ' the last row read wins.
                    While drAddr IsNot Nothing AndAlso drAddr.Read
                        AdressStreet = (drAddr("Caddr1") & "")
                        ' Each address part is trimmed and passed with its own length limit: 55,
                        ' 55, 45, 3, 10 and 35 for street, street 2, city, state, zip and country.
                        AdressStreet = GlbProc.gf_TrimToFieldSize(AdressStreet.Trim, 55)
                        AddressStreet2 = (drAddr("Caddr2") & "")
                        AddressStreet2 = GlbProc.gf_TrimToFieldSize(AddressStreet2.Trim, 55)
                        AddressCity = (drAddr("CCITY") & "")
                        AddressCity = GlbProc.gf_TrimToFieldSize(AddressCity.Trim, 45)
                        AddressState = (drAddr("CSTATE") & "")
                        AddressState = GlbProc.gf_TrimToFieldSize(AddressState.Trim, 3)
                        AddressZip = (drAddr("CZIP") & "")
                        ' The zip goes through the same phone-number cleanup before its limit of
                        ' 10 is applied.
                        AddressZip = GlbProc.gf_TrimToFieldSize(GlbProc.gf_CleanPhoneNumber(AddressZip.Trim), 10)
                        AddressCountry = (drAddr("CCOUNTRY") & "")
                        AddressCountry = GlbProc.gf_TrimToFieldSize(AddressCountry.Trim, 35)

                        ' Only Wind2NonSQL takes email, phone and fax from the address row. Dots
                        ' are simply removed, e.g. "555.123.4567" becomes "5551234567".
                        If GlbProc.thisDBType = GlbProc.DBType.Wind2NonSQL Then
                            Email = (drAddr("CEMAIL") & "")
                            Email = Email.Trim
                            PhoneNumber_Home = (drAddr("CPHONE") & "")
                            PhoneNumber_Home = PhoneNumber_Home.Trim
                            PhoneNumber_Home = PhoneNumber_Home.Replace(".", "")
                            PhoneNumber_Fax = (drAddr("CFAX") & "")
                            PhoneNumber_Fax = PhoneNumber_Fax.Trim
                            PhoneNumber_Fax = PhoneNumber_Fax.Replace(".", "")
                        End If
                    End While
                    ' The address command is disposed and the reader closed once reading ends,
                    ' before objCMD2 is reused for the title and department lookups.
                    objCMD2.Dispose()
                    If drAddr IsNot Nothing Then drAddr.Close()

                    If GlbProc.thisDBType = GlbProc.DBType.DeltekFMSSQL Or GlbProc.thisDBType = GlbProc.DBType.Wind2SQL Then
                        Email = (dtUsers.Rows(i)("cWorkEmail") & "")
                        Email = Email.Trim
                        PhoneNumber_Home = (dtUsers.Rows(i)("cHmPhone") & "")
                        ' Here phones go through gf_CleanPhoneNumber rather than the plain dot
                        ' removal used for the address-file phones.
                        PhoneNumber_Home = GlbProc.gf_CleanPhoneNumber(PhoneNumber_Home.Trim)
                        PhoneNumber_Fax = (dtUsers.Rows(i)("cFax") & "")
                        PhoneNumber_Fax = GlbProc.gf_CleanPhoneNumber(PhoneNumber_Fax.Trim)
                    End If

                    strPayPeriod = (dtUsers.Rows(i)("EPYPERIOD") & "")
                    ' Codes 1 to 7 become words; any other value, including an empty one, passes
                    ' through unchanged, e.g. "9" is inserted as "9".
                    Select Case strPayPeriod
                        Case "1"
                            strPayPeriod = "YEARLY"
                        Case "2"
                            strPayPeriod = "BIANNUAL"
                        Case "3"
                            strPayPeriod = "QUARTERLY"
                        Case "4"
                            strPayPeriod = "MONTHLY"
                        Case "5"
                            strPayPeriod = "SEMIMONTHLY"
                        Case "6"
                            strPayPeriod = "BIWEEKLY"
                        Case "7"
                            strPayPeriod = "WEEKLY"
                    End Select
                    Salary = (dtUsers.Rows(i)("NPPSALARY") & "")
                    ' Dates arrive as text, formatted by the current culture, which is why the
                    ' release check below looks for that culture's date separator.
                    DateHired = (dtUsers.Rows(i)("DHIREDATE") & "")
                    DateReleased = (dtUsers.Rows(i)("DTERMDATE") & "")
                    ' Only a value containing the current date separator counts as a release date, so an empty value from
                    ' DBNull is dropped. Status below depends only on this, so any surviving date
                    ' marks the employee Terminated.
                    If (DateReleased.IndexOf(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator) = -1) Then
                        DateReleased = ""
                    End If
                    ' Having its own Try means a missing eMarital column or bad value leaves
                    ' EPStateStatus empty instead of failing the whole employee; codes outside 1
                    ' to 5 pass through as they are.
                    Try
                        EPStateStatus = (dtUsers.Rows(i)("eMarital") & "")
                        Select Case EPStateStatus
                            Case "1"
                                EPStateStatus = "SINGLE"
                            Case "2"
                                EPStateStatus = "MARRIED"
                            Case "3"
                                EPStateStatus = "DIVORCED"
                            Case "4"
                                EPStateStatus = "WIDOWED"
                            Case "5"
                                EPStateStatus = "OTHER"
                        End Select
                    Catch exc As Exception
                    End Try
                    If DateReleased <> "" Then
                        Status = "Terminated"
                    Else
                        Status = "Active"
                    End If
                    SuperVisorID = (dtUsers.Rows(i)("BMESUP_ID") & "")

                    ' A supervisor key of 0, read as "0" or "0.00", or an empty key, means no supervisor. Any other
                    ' key is swapped for that supervisor's CEMPID. If no row matches,
                    ' ExecuteScalar returns Nothing, ToString throws, and this employee is logged
                    ' and skipped.
                    If SuperVisorID <> "0" And SuperVisorID <> "0.00" And SuperVisorID.Trim <> "" Then
                        strQuery = "SELECT CEMPID FROM bmemp WHERE BMEMP_ID=" & SuperVisorID

                        Dim objCMD3 As New OleDb.OleDbCommand(strQuery, GlbProc.cnW2)

                        ' The supervisor lookup uses GlbProc.cnW2 even though the main table was
                        ' read through W2Conn.
                        SuperVisorID = objCMD3.ExecuteScalar.ToString
                        SuperVisorID = SuperVisorID.Trim
                    Else
                        SuperVisorID = ""
                    End If
                    ' In the title lookup, no matching row makes ExecuteScalar return Nothing and
                    ' ToString throw. The empty Catch then leaves Title_temp empty, so the
                    ' employee is still inserted. Setting objCMD2 to Nothing only drops the
                    ' reference to the already disposed command.
                    Try
                        strQuery = "SELECT CSTYPEDESC FROM bmstype WHERE BMSTYPE_ID=" & dtUsers.Rows(i)("BMSTYPE_ID")
                        If Not objCMD2 Is Nothing Then
                            objCMD2 = Nothing
                        End If
                        objCMD2 = New OleDb.OleDbCommand(strQuery, GlbProc.cnW2)
                        Title_temp = objCMD2.ExecuteScalar.ToString & ""
                        Title_temp = GlbProc.gf_TrimToFieldSize(Title_temp.Trim, 30)
                    Catch
                    End Try
                    Try
                        ' The department lookup follows the same pattern: failure leaves
                        ' Department empty, and a found description is capped at 50.
                        strQuery = "SELECT CDEPTDESC FROM bmdept WHERE BMDEPT_ID=" & dtUsers.Rows(i)("BMDEPT_ID")
                        If Not objCMD2 Is Nothing Then
                            objCMD2 = Nothing
                        End If
                        objCMD2 = New OleDb.OleDbCommand(strQuery, GlbProc.cnW2)
                        Department = objCMD2.ExecuteScalar.ToString & ""
                        Department = GlbProc.gf_TrimToFieldSize(Department.Trim, 50)
                    Catch
                    End Try
                    ' gf_ValidateID gets the target table, column, 65, the raw ID and BQConn, and
                    ' its result replaces the ID before junk characters are stripped.
                    EmployeeID = GlbProc.gf_ValidateID("Employee", "EmployeeID", 65, EmployeeID, BQConn)
                    ' The 27 column names must match the 27 values appended below in the same
                    ' order; adding a column means adding its value at the same position.
                    BQSQL = "INSERT INTO Employee(EmployeeID,EmpStreet,EmpStreet2,"
                    BQSQL = BQSQL & "EmpCity,EmpState,EmpZip,EmpCountry,"
                    BQSQL = BQSQL & "EmpLName, EmpFName, EmpMI,EmpMemo,"
                    BQSQL = BQSQL & "EmpHPhone,EmpHFax,EmpEmail,EmpTitle,EmpBillRate, EmpCostRate,"
                    BQSQL = BQSQL & "EmpDateHired,EmpDateReleased,Status,EPPayPeriod,EPSalary,EmpSSN,EmpManager,EmpDepartment,LastUpdated,EPStateStatus) "
                    BQSQL = BQSQL & "VALUES("
                    EmployeeID = GlbProc.gf_ReplaceJunkChars(EmployeeID)
                    ' Each value is formatted by gf_AppendSQLInsertString from a type tag and a
                    ' provider. Text and numbers use "JET"; the dates use GlbProc.bqDataProvider.
                    BQSQL += GlbProc.gf_AppendSQLInsertString(EmployeeID, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(AdressStreet, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(AddressStreet2, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(AddressCity, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(AddressState, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(AddressZip, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(AddressCountry, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(LastName, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(FirstName, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(MI, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(Memo, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(PhoneNumber_Home, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(PhoneNumber_Fax, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(Email, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(Title_temp, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(PayRate, "Number", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(CostRate, "Number", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(DateHired, "Date", GlbProc.bqDataProvider) & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(DateReleased, "Date", GlbProc.bqDataProvider) & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(Status, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(strPayPeriod, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(Salary, "Number", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(SocialSecurityNumber, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(SuperVisorID, "String", "JET") & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(Department, "String", "JET") & ","
                    ' LastUpdated is never assigned in this method, so whatever
                    ' gf_AppendSQLInsertString produces for an unset value goes into that column.
                    BQSQL += GlbProc.gf_AppendSQLInsertString(LastUpdated, "Date2", GlbProc.bqDataProvider) & ","
                    BQSQL += GlbProc.gf_AppendSQLInsertString(EPStateStatus, "", GlbProc.bqDataProvider) & ")"
                    ' The comparison is made in upper case, so an ID of "Supervisor" in any casing
                    ' is built but never inserted.
                    If EmployeeID.ToUpper <> "SUPERVISOR" Then
                        GlbProc.gf_ExecuteQuery(BQSQL, BQConn)
                    End If
                Catch ex As Exception
                    GlbProc.WriteToLogFile("Error While sending Employee " & EmployeeID & " To VelroVio " & vbCrLf & ex.Message & vbCrLf & "SQL Statement " & BQSQL)
                End Try
                ' Clearing the text means a failure early in the next row, before its INSERT is
                ' built, logs an empty statement rather than this row's.
                BQSQL = ""
            Next
        Catch ex As Exception
            GlbProc.WriteToLogFile("Error While sending Employee ...." & ex.Message & vbCrLf & ex.Source)
        End Try

    End Sub
End Class
End Namespace
