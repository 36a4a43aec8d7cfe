' Copies vendor records from a source accounting database into the Employee table of a target
' database, one INSERT per vendor. Getvendor picks the source query by the global thisDBType:
' card-file rows through cnCardFile for Wind2NonSQL, or vendor firms through W2Conn otherwise. For
' each row it reads the name, looks up the address with a parameterised reader (on cnCardFile or
' cnW2), takes phone, email and fax from the address row or the firm row depending on the type,
' and writes the insert through BQConn. Errors on a row are logged and the loop moves on, while
' the progress form drives both the status display and cancellation.
Namespace BQVendor
    Public Class clsBQVendor
        ''''<param name="BQConn">OLEDBConnection for BillQuick database</param>
        ''''<param name="W2Conn">OLEDBConnection for Deltek Wind database</param>
        ''''<param name="objProg">Referance to Progress Form</param>
        ''''<remarks>This method inserts common billquick data to table Employee</remarks>
        Public Sub Getvendor(ByRef BQConn As System.Data.OleDb.OleDbConnection, ByRef W2Conn As System.Data.OleDb.OleDbConnection, ByRef objProg As frmProgess)
            Dim rsTemp As DataTable
            Dim sSQL As String
            Try
                ' DoEvents lets the form repaint before the potentially slow source query runs.
                objProg.lblProgress.Text = "Processing Vendors"
                System.Windows.Forms.Application.DoEvents()
                Dim Start As Date = Now
                Dim nSub As Integer = 0
                Dim nRow As Integer
                Dim nRows As Integer

                Dim TmpDate As String
                Dim SubCName As String
                Dim VendorName As String
                Dim LastName As String
                Dim FirstName As String
                Dim MiddleInitial As String
                Dim UserNotes As String
                Dim Title As String
                Dim DateHired As String
                Dim DateReleased As String
                Dim PayPeriod As String
                Dim Salary As String
                Dim SSN As String
                Dim Manager As String
                Dim Street As String
                Dim Street2 As String
                Dim City As String
                Dim State As String
                Dim Zip As String
                Dim Country As String
                Dim Phone As String
                Dim Fax As String
                Dim Email As String
                Dim Contact As String
                Dim CMainAcct As String
                Dim CustomCandF As String
                Dim ActiveInactive As String
                Dim TmpStr As String
                ' Only Wind2NonSQL uses the card-file connection; the SQL-backed types, including
                ' DeltekFMSSQL and Wind2SQL, read the firm table from W2Conn.
                If thisDBType = DBType.Wind2NonSQL Then


                    sSQL = "SELECT * FROM Sycard where lemptype=0;"
                    rsTemp = gf_GetDataTable(cnCardFile, sSQL, 0, 5000, 800000, True)
                Else
                    sSQL = "SELECT * FROM SyFirm where lVendor<>0"

                    rsTemp = gf_GetDataTable(W2Conn, sSQL, 0, 5000, 800000, True)
                End If
                ' The bar's maximum is the row count while Value is set to the zero-based index,
                ' so with 40 rows the bar ends at 39; with zero rows the loop body never runs and
                ' nothing is inserted.
                nRows = rsTemp.Rows.Count
                objProg.prgBar.Maximum = nRows
                For nRow = 0 To nRows - 1
                    Try

                        ' A positive CancelStatus means the user asked to stop; answering Yes sets
                        ' the global CancelPressed and leaves the whole method, and answering No
                        ' clears the flag so the prompt does not reappear on the next row.
                        If objProg.CancelStatus > 0 Then
                            If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                                CancelPressed = True
                                Exit Sub
                            Else
                                objProg.CancelStatus = 0
                            End If

                        End If
                        ' Every field is cleared per row so values from the previous vendor never
                        ' leak into this insert, for example when a vendor has no address row.
                        VendorName = ""
                        MiddleInitial = ""
                        FirstName = ""
                        LastName = ""
                        DateHired = ""
                        DateReleased = ""
                        UserNotes = ""
                        Salary = ""
                        ActiveInactive = ""
                        Contact = ""
                        CMainAcct = ""
                        SSN = ""
                        CustomCandF = ""
                        State = ""
                        Street = ""
                        Street2 = ""
                        PayPeriod = ""
                        City = ""
                        State = ""
                        Zip = ""
                        Manager = ""
                        Country = ""
                        Phone = ""
                        Fax = ""
                        Email = ""
                        Title = ""
                        SubCName = ""
                        objProg.lblProgress.Text = "Processing Vendors " & gf_CalcTimeLeft(Start, nRow, nRows)

                        objProg.prgBar.Value = nRow
                        ' DoEvents is what lets a click on the form change CancelStatus between
                        ' rows.
                        System.Windows.Forms.Application.DoEvents()
                        If thisDBType = DBType.Wind2NonSQL Then
                            ' Appending an empty string turns a DBNull name into an empty string.
                            ' SubCName keeps the untrimmed name and is later written to
                            ' EmpCompany, while VendorName becomes the ID.
                            VendorName = rsTemp.Rows(nRow).Item("CCRDNAME") & ""
                            VendorName = VendorName.Trim
                            SubCName = rsTemp.Rows(nRow).Item("CCRDNAME") & ""
                        Else
                            VendorName = rsTemp.Rows(nRow).Item("CName") & ""
                            VendorName = VendorName.Trim
                            SubCName = rsTemp.Rows(nRow).Item("CNAME") & ""
                        End If
                        ' These strings become "1" and are inserted as numbers into EmpBillRate
                        ' and EmpCostRate, going by the column order of the INSERT.
                        Contact = 1
                        CMainAcct = 1
                        Dim Sql2 As String
                        Dim atemp As OleDb.OleDbCommand
                        If thisDBType = DBType.Wind2NonSQL Then

                            ' The card-file address table also holds phone, fax and email, so this
                            ' branch selects three more columns than the firm-address query below.
                            Sql2 = "SELECT CADDR1,CADDR2,CCITY,CSTATE,CZIP,CCOUNTRY, CPHONE, CFAX, CEMAIL FROM syaddr WHERE Syaddr_ID=?"
                            atemp = New OleDb.OleDbCommand(Sql2, cnCardFile)
                            atemp.Parameters.AddWithValue("?", rsTemp.Rows(nRow).Item("SYCARD_ID"))
                        Else
                            Sql2 = "SELECT CADDR1,CADDR2,CCITY,CSTATE,CZIP,CCOUNTRY FROM syfrmAd WHERE SYFirm_ID=?"
                            atemp = New OleDb.OleDbCommand(Sql2, cnW2)
                            atemp.Parameters.AddWithValue("?", rsTemp.Rows(nRow).Item("SYFirm_ID"))
                        End If
                        Dim count As OleDb.OleDbDataReader = atemp.ExecuteReader
                        ' If the lookup returns several rows, each overwrites the previous one and
                        ' the last row's values are kept; if it returns none, the address fields
                        ' stay empty.
                        While count.Read = True
                            Street = count.Item("Caddr1") & ""
                            Street = gf_TrimToFieldSize(Street.Trim, 55)
                            Street2 = count.Item("Caddr2") & ""
                            Street2 = gf_TrimToFieldSize(Street2.Trim, 55)
                            City = count.Item("CCITY") & ""
                            City = gf_TrimToFieldSize(City.Trim, 45)
                            State = count.Item("CSTATE") & ""
                            ' Lengths passed here (55, 45, 3, 10, 35) cap each value before it is
                            ' inserted; the zip also goes through the phone cleaner before being
                            ' cut to 10 characters.
                            State = gf_TrimToFieldSize(State.Trim, 3)
                            Zip = count.Item("CZIP") & ""
                            Zip = gf_TrimToFieldSize(gf_CleanPhoneNumber(Zip.Trim), 10)
                            Country = count.Item("CCOUNTRY") & ""
                            Country = gf_TrimToFieldSize(Country.Trim, 35)
                            If thisDBType = DBType.Wind2NonSQL Then
                                ' Each column is read in its own Try so that a missing or
                                ' unreadable column leaves only that field blank instead of
                                ' failing the whole vendor.
                                Try
                                    Email = count.Item("CEMAIL") & ""
                                    Email = Email.Trim
                                Catch ex As Exception
                                End Try
                                Try
                                    Phone = count.Item("cPhone") & ""
                                    Phone = gf_CleanPhoneNumber(Phone.Trim)
                                Catch ex As Exception

                                End Try
                                Try
                                    If thisDBType = DBType.Wind2NonSQL Then
                                        Fax = count.Item("cFax") & ""
                                        Fax = gf_CleanPhoneNumber(Fax.Trim)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                        End While
                        ' The reader is closed before the next row creates a new command on the
                        ' same connection.
                        atemp.Dispose()
                        count.Close()
                        ' For the SQL-backed types, phone, email and fax come from the firm row
                        ' itself rather than from the address lookup.
                        If thisDBType = DBType.DeltekFMSSQL Or thisDBType = DBType.Wind2SQL Then
                            Email = rsTemp.Rows(nRow).Item("cEmailAddr") & ""
                            Email = Email.Trim
                            Phone = rsTemp.Rows(nRow).Item("cPhone") & ""
                            Phone = gf_CleanPhoneNumber(Phone.Trim)
                            Fax = rsTemp.Rows(nRow).Item("cFax") & ""
                            Fax = gf_CleanPhoneNumber(Fax.Trim)
                        End If
                        If thisDBType = DBType.Wind2NonSQL Then
                            ActiveInactive = "Active"
                        Else
                            TmpStr = rsTemp.Rows(nRow).Item("lInactive") & ""
                            ' Only the exact text "True" marks a vendor inactive; DBNull becomes
                            ' "" and, like any other value, yields "Active".
                            If TmpStr <> "True" Then ActiveInactive = "Active" Else ActiveInactive = "Inactive"
                        End If
                        ' The name is passed through gf_ValidateID against Employee.EmployeeID
                        ' with size 65 both before and after junk characters are replaced, and the
                        ' second result is the one used in the insert.
                        VendorName = gf_ValidateID("Employee", "EmployeeID", 65, VendorName, BQConn)
                        ' Values are appended below in the same order as these 27 columns, so
                        ' adding or moving a column means moving its value at the matching
                        ' position.
                        sSQL = "INSERT INTO Employee(EmployeeID,EmpStreet,EmpStreet2,"
                        sSQL = sSQL & "EmpCity,EmpState,EmpZip,EmpCountry,"
                        sSQL = sSQL & "EmpLName, EmpFName, EmpMI,EmpMemo,"
                        sSQL = sSQL & "EmpHPhone,EmpHFax,EmpEmail,EmpTitle,EmpBillRate, EmpCostRate,"
                        sSQL = sSQL & "EmpDateHired,EmpDateReleased,Status,EPPayPeriod,EPSalary,EmpSSN,EmpManager,EmpCompany, LastUpdated,IsSub) "
                        sSQL = sSQL & "VALUES("
                        VendorName = gf_ReplaceJunkChars(VendorName)
                        VendorName = gf_ValidateID("Employee", "EmployeeID", 65, VendorName, BQConn)
                        sSQL = sSQL & gf_AppendSQLInsertString(VendorName, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Street, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Street2, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(City, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(State, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Zip, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Country, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(LastName, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(FirstName, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(MiddleInitial, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(UserNotes, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Phone, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Fax, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Email, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Title, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Contact, "Number", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(CMainAcct, "Number", "JET") & ","
                        ' Dates use the target provider's formatting via bqDataProvider, while the
                        ' string and number values are formatted with "JET".
                        sSQL = sSQL & gf_AppendSQLInsertString(DateHired, "Date", bqDataProvider) & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(DateReleased, "Date", bqDataProvider) & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(ActiveInactive, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(PayPeriod, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Salary, "Number", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(SSN, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(Manager, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(SubCName, "String", "JET") & ","
                        sSQL = sSQL & gf_AppendSQLInsertString(TmpDate, "Date2", bqDataProvider) & ","
                        ' The constant -1 fills IsSub, flagging every inserted record the same
                        ' way.
                        sSQL = sSQL & gf_AppendSQLInsertString(CInt(-1), "number", bqDataProvider) & ")"
                        ' A vendor whose final ID is "SUPERVISOR" in any letter case is skipped,
                        ' but it still counts toward progress.
                        If VendorName.ToUpper <> "SUPERVISOR" Then gf_ExecuteQuery(sSQL, BQConn)
                    Catch ex As Exception
                        ' The log line includes the SQL text, which is the full INSERT if the
                        ' failure came after it was built.
                        WriteToLogFile("Error While sending Vendor " & VendorName & " To BillQuick " & vbCrLf & ex.Message & vbCrLf & "SQL Statement " & sSQL)
                    End Try
                    ' Clearing the statement after each row stops an error early in the next row
                    ' from logging this row's INSERT.
                    sSQL = ""
                Next
            Catch ex As Exception
                ' Failures outside the per-row handler, such as the source query or the progress
                ' form, end the import and are logged without SQL.
                WriteToLogFile("Error While sending Vendor ...." & ex.Message & vbCrLf & ex.Source)
            End Try
        End Sub
    End Class
End Namespace
