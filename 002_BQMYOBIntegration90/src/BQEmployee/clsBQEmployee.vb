Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Namespace BQEmployee
''' <summary>
''' Moves employees (Employee rows with IsSub NULL or 0) to and from MYOB's employee cards, and
''' vendors (IsSub = -1) to and from its supplier cards. Employee.MYOBLinkID holds the card's
''' EmployeeID or SupplierID (the same number as its CardRecordID). CheckID, when given, is an
''' EmployeeID for a send and a card ID for a get, and turns off progress, cancel, the do-not
''' setting, the filter and the timestamp.
''' </summary>
Public Class clsBQEmployee
    Inherits BQMYOBMain

    ''' <summary>
    ''' Each public entry point only picks the card kind: False means Employee rows with IsSub NULL
    ''' or 0 and MYOB's Employees table, with settings keyed "EMP".
    ''' </summary>
    Public Sub SendEmployees(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        lp_SendCards(objProg, CheckID, False)
    End Sub

    ''' <summary>
    ''' True means Employee rows with IsSub = -1, MYOB's Suppliers table and settings keyed
    ''' "VENDOR".
    ''' </summary>
    Public Sub SendVendors(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        lp_SendCards(objProg, CheckID, True)
    End Sub

    Public Sub GetEmployees(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        lp_GetCards(objProg, CheckID, False)
    End Sub

    ''' <summary>
    ''' GetVendors inserts new rows with IsSub = -1, so later vendor sends pick them up.
    ''' </summary>
    Public Sub GetVendors(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        lp_GetCards(objProg, CheckID, True)
    End Sub

    ''' <summary>
    ''' Sends employees to Import_Employee_Cards, or vendors to Import_Supplier_Cards. A new card's
    ''' ID is written back; a linked card is sent again only to update it (never, with overwrite
    ''' "1").
    ''' </summary>
    Private Sub lp_SendCards(ByRef objProg As frmProgess, ByVal CheckID As String, ByVal bVendor As Boolean)
        Dim dtSend As DataTable
        ' sItem is the key prefix for every setting, filter and timestamp. For example, "VENDOR"
        ' reads VENDOR_SEND_DONOT and VENDOR_SEND_OVERWRITE and stamps MYOB_VENDOR_LASTSEND.
        Dim sItem, sCaption, sMYOBTable, sMYOBKey, sImportTable As String
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sEmployeeID, sCoLastName, sFirstName, sCardID As String
        Dim i As Integer

        ' These are set before the Try so the Catch's log message always has a caption.
        If bVendor Then
            sItem = "VENDOR" : sCaption = "Vendors" : sMYOBTable = "Suppliers" : sMYOBKey = "SupplierID" : sImportTable = "Import_Supplier_Cards"
        Else
            sItem = "EMP" : sCaption = "Employees" : sMYOBTable = "Employees" : sMYOBKey = "EmployeeID" : sImportTable = "Import_Employee_Cards"
        End If
        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing " & sCaption
                Application.DoEvents()
                ' Only the exact string "True" skips the run; the default "0" lets it go ahead.
                If gf_GetSettings("MYOB", sItem & "_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            ' Only "1" is tested below, so any other value, including the default "3", lets linked
            ' records be sent again as updates.
            sOverWrite = gf_GetSettings("MYOB", sItem & "_SEND_OVERWRITE", cnGlobal, "3")

            If bVendor Then
                sSQL = "SELECT * FROM Employee WHERE IsSub = -1"
            Else
                ' IsSub NULL counts as an employee, so rows that never set the flag are sent as
                ' employees.
                sSQL = "SELECT * FROM Employee WHERE (IsSub IS NULL OR IsSub = 0)"
            End If
            If CheckID = "" Then
                sFilter = gf_BuildSendFilterString(sItem, cnGlobal, bqDataProvider)
                ' The filter is joined with AND because the base query already has a WHERE, unlike
                ' the client send.
                If sFilter <> "" Then sSQL = sSQL & " AND (" & sFilter & ")"
                dtSend = gf_GetDataTable(cnGlobal, sSQL & ";", 0, 10, 500000, True)
            Else
                ' The IsSub condition stays in force, so an EmployeeID belonging to the other kind
                ' returns no rows and nothing is sent.
                dtSend = gf_GetDataTable(cnGlobal, sSQL & " AND EmployeeID = ?;", 0, 10, 500000, True, CheckID)
            End If
            ' A Nothing result ends the run without writing the sync timestamp.
            If dtSend Is Nothing Then Exit Sub

            For i = 0 To dtSend.Rows.Count - 1
                If CheckID = "" Then
                    ' Cancelling leaves the sub at once, so rows already sent stay sent but the
                    ' timestamp is not written.
                    If gf_ProgressCancelled(objProg, "Sending " & sCaption, i, dtSend.Rows.Count) Then Exit Sub
                End If
                sEmployeeID = dtSend.Rows(i).Item("EmployeeID") & ""
                sMYOBLinkID = dtSend.Rows(i).Item("MYOBLinkID") & ""
                ' A cleared link makes the row look new: it gets a fresh card and a fresh link
                ' written back below.
                If sMYOBLinkID <> "" AndAlso Not gf_FindLinkinMYOB(myODBCConn, sMYOBTable, sMYOBLinkID, sMYOBKey, "NUMBER") Then sMYOBLinkID = ""
                If sMYOBLinkID <> "" And sOverWrite = "1" Then Continue For
                sCardID = gf_MYOBNumber(myODBCConn, "Cards", "CardRecordID", sMYOBLinkID, "CardIdentification", 15, sEmployeeID)
                ' An empty card ID skips the row without writing anything to MYOB.
                If sCardID = "" Then Continue For

                ' A vendor with a company name is a company card; anyone else a person's card.
                If bVendor AndAlso (dtSend.Rows(i).Item("EmpCompany") & "").Trim <> "" Then
                    sCoLastName = dtSend.Rows(i).Item("EmpCompany") & ""
                    sFirstName = ""
                Else
                    sCoLastName = dtSend.Rows(i).Item("EmpLName") & ""
                    sFirstName = dtSend.Rows(i).Item("EmpFName") & ""
                End If
                ' With no name at all, the EmployeeID becomes the card name, so the card is never
                ' nameless.
                If sCoLastName.Trim = "" Then sCoLastName = sEmployeeID

                ' The table name is concatenated, but it can only be one of the two fixed names
                ' set above.
                sSQL = "INSERT INTO " & sImportTable & "(CoLastName,FirstName,CardID,Phone1,Email,Notes) VALUES (?,?,?,?,?,?);"
                ' The link write-back happens only when gf_ExecuteQueryODBC returns True, so a
                ' failed import leaves the row unlinked for the next run.
                If gf_ExecuteQueryODBC(sSQL, myODBCConn, CheckIt(sCoLastName, 50), CheckIt(sFirstName, 20), sCardID, _
                        CheckIt(dtSend.Rows(i).Item("EmpHPhone") & "", 21), CheckIt(dtSend.Rows(i).Item("EmpEmail") & "", 255), _
                        dtSend.Rows(i).Item("EmpMemo") & "") Then
                    ' Rows that already had a live link were updates, so their link is kept as it
                    ' is.
                    If sMYOBLinkID = "" Then
                        ' The new card is taken to be the one with the highest ID.
                        sMYOBLinkID = gf_ExecuteQueryScalarODBC("SELECT MAX(" & sMYOBKey & ") FROM " & sMYOBTable & ";", myODBCConn)
                        ' An empty MAX result leaves MYOBLinkID unset, and the next send treats
                        ' the row as new again.
                        If sMYOBLinkID <> "" Then
                            gf_ExecuteQuery("UPDATE Employee SET MYOBLinkID = ? WHERE EmployeeID = ?;", cnGlobal, CLng(sMYOBLinkID), sEmployeeID)
                        End If
                    End If
                End If
            Next

            If CheckID = "" Then
                ' This is reached only when the loop finishes without a cancel or an exception.
                gf_TimeStampSync("MYOB_" & sItem & "_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            ' An exception ends the whole run: later rows are not processed and no timestamp is
            ' written.
            WriteToLogFile("Error in Transferring " & sCaption & ":" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings MYOB employee cards (or supplier cards, as vendors) into Employee. A new card becomes
    ''' an employee whose EmployeeID is its Card ID (its name when it has none), made unique; a
    ''' linked one is updated unless overwrite is "1".
    ''' </summary>
    Private Sub lp_GetCards(ByRef objProg As frmProgess, ByVal CheckID As String, ByVal bVendor As Boolean)
        Dim dtReceive As DataTable
        Dim sItem, sCaption, sMYOBTable, sMYOBKey As String
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sEmployeeID, sLName, sFName, sCompany As String
        Dim i As Integer

        If bVendor Then
            sItem = "VENDOR" : sCaption = "Vendors" : sMYOBTable = "Suppliers" : sMYOBKey = "SupplierID"
        Else
            sItem = "EMP" : sCaption = "Employees" : sMYOBTable = "Employees" : sMYOBKey = "EmployeeID"
        End If
        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing " & sCaption
                Application.DoEvents()
                If gf_GetSettings("MYOB", sItem & "_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            ' The get default is "2"; as with sending, only "1" protects linked rows from update.
            sOverWrite = gf_GetSettings("MYOB", sItem & "_GET_OVERWRITE", cnGlobal, "2")

            sSQL = "SELECT * FROM " & sMYOBTable
            If CheckID = "" Then
                sFilter = gf_BuildGetFilterString(sItem, cnGlobal)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & ";", 0, 10, 500000, True)
            Else
                ' A non-numeric CheckID returns silently, before CLng could throw.
                If Not IsNumeric(CheckID) Then Exit Sub
                ' The lookup is by the table's own key (EmployeeID or SupplierID), which is also
                ' the value stored in MYOBLinkID.
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & " WHERE " & sMYOBKey & " = ?;", 0, 10, 500000, True, CLng(CheckID))
            End If
            If dtReceive Is Nothing Then Exit Sub

            For i = 0 To dtReceive.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Receiving " & sCaption, i, dtReceive.Rows.Count) Then Exit Sub
                End If
                sMYOBLinkID = dtReceive.Rows(i).Item(sMYOBKey) & ""
                ' A card marked "Y" is a person. Otherwise Name goes into both EmpLName and
                ' EmpCompany, unlike the client get, which leaves the surname empty.
                If dtReceive.Rows(i).Item("IsIndividual") & "" = "Y" Then
                    sLName = dtReceive.Rows(i).Item("LastName") & ""
                    sFName = dtReceive.Rows(i).Item("FirstName") & ""
                    sCompany = ""
                Else
                    sLName = dtReceive.Rows(i).Item("Name") & ""
                    sFName = ""
                    sCompany = dtReceive.Rows(i).Item("Name") & ""
                End If

                ' The link search covers every Employee row regardless of IsSub, so a matching
                ' link updates the row whichever kind it is.
                If gf_FindLinkinBQ(cnGlobal, "Employee", sMYOBLinkID, "MYOBLinkID", "NUMBER") Then
                    ' With overwrite "1", linked rows are left untouched; unlinked cards are still
                    ' inserted below.
                    If sOverWrite = "1" Then Continue For
                    sSQL = "UPDATE Employee SET EmpLName=?,EmpFName=?,EmpCompany=?,EmpHPhone=?,EmpEmail=?,EmpMemo=?,LastUpdated=? WHERE MYOBLinkID=?;"
                    gf_ExecuteQuery(sSQL, cnGlobal, CheckIt(sLName, 45), CheckIt(sFName, 45), CheckIt(sCompany, 55), _
                        CheckIt(dtReceive.Rows(i).Item("Phone1") & "", 25), CheckIt(dtReceive.Rows(i).Item("Email") & "", 150), _
                        dtReceive.Rows(i).Item("Notes") & "", gf_NowUTC(), CLng(sMYOBLinkID))
                Else
                    sEmployeeID = (dtReceive.Rows(i).Item("CardIdentification") & "").Trim
                    ' Both a blank Card ID and "*None" fall back to the card's Name for the new
                    ' EmployeeID.
                    If sEmployeeID = "" Or sEmployeeID = "*None" Then sEmployeeID = (dtReceive.Rows(i).Item("Name") & "").Trim
                    ' The ID is cut to 65 characters before gf_ValidateID makes it unique against
                    ' the Employee table.
                    sEmployeeID = gf_ValidateID("Employee", "EmployeeID", 65, CheckIt(sEmployeeID, 65), cnGlobal)
                    sSQL = "INSERT INTO Employee(EmployeeID,EmpLName,EmpFName,EmpCompany,EmpHPhone,EmpEmail,EmpMemo,Status,IsSub,LastUpdated,MYOBLinkID) VALUES (?,?,?,?,?,?,?,?,?,?,?);"
                    gf_ExecuteQuery(sSQL, cnGlobal, sEmployeeID, CheckIt(sLName, 45), CheckIt(sFName, 45), CheckIt(sCompany, 55), _
                        CheckIt(dtReceive.Rows(i).Item("Phone1") & "", 25), CheckIt(dtReceive.Rows(i).Item("Email") & "", 150), _
                        dtReceive.Rows(i).Item("Notes") & "", "Active", IIf(bVendor, -1, 0), gf_NowUTC(), CLng(sMYOBLinkID))
                End If
            Next

            If CheckID = "" Then
                ' The get timestamp is written only after a full, uncancelled pass.
                gf_TimeStampSync("MYOB_" & sItem & "_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring " & sCaption & ":" & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
End Namespace
