Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO

''' <summary>
''' The helpers the sync classes and the settings form call unqualified. The OleDb ones repeat the
''' logic of 003's GlbProc helpers of the same names (002 and 003 are separate assemblies, and 003
''' references 002, so neither can use the other's module); the ODBC ones are their counterparts on
''' the MYOB connection. Values the helpers themselves put into SQL go in as parameters; the extra
''' pValues are bound, in order, to the ? marks of the caller's SQL.
''' </summary>
Friend Module clsUtilities

    ''' <summary>
    ''' The section the sync settings form keeps its settings under.
    ''' </summary>
    Private Const SETTINGS_SECTION As String = "MYOB"

    Private Sub lp_AddParameters(ByVal pCommand As Object, ByVal pValues() As Object)
        For Each v As Object In pValues
            If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then v = DBNull.Value
            If TypeOf pCommand Is OdbcCommand Then
                ' Amounts go to the ODBC driver as Double (Mono binds Decimal as SQL_NUMERIC).
                If TypeOf v Is Decimal Then v = CDbl(v)
                CType(pCommand, OdbcCommand).Parameters.Add(New OdbcParameter("?", v))
            Else
                CType(pCommand, OleDbCommand).Parameters.AddWithValue("?", v)
            End If
        Next
    End Sub

    Public Function gf_ExecuteQuery(ByVal pString As String, ByRef BQConn As OleDbConnection, ByVal ParamArray pValues() As Object) As Integer
        Dim lresult As Integer = -1
        If BQConn.State = ConnectionState.Closed Then
            BQConn.Open()
        End If
        If pString.Trim = "" Then Return lresult
        Dim objCommand As OleDbCommand
        Try
            objCommand = New OleDbCommand
            With objCommand
                .Connection = BQConn
                .CommandType = CommandType.Text
                .CommandText = pString
            End With
            lp_AddParameters(objCommand, pValues)
            lresult = objCommand.ExecuteNonQuery
            If lresult < 0 Then
                WriteToLogFile("Error in SQL Query:" & vbCrLf & pString)
            End If
            objCommand = Nothing
        Catch ex As Exception
            WriteToLogFile("Error in Executing SQL Query:" & vbCrLf & pString & vbCrLf & ex.Message)
        End Try
        Return lresult
    End Function

    Public Function gf_ExecuteQueryScalar(ByVal pString As String, ByRef BQConn As OleDbConnection, ByVal ParamArray pValues() As Object) As String
        Dim lresult As String = ""
        If pString.Trim = "" Then Return lresult
        On Error Resume Next
        Dim objCommand As New OleDbCommand
        With objCommand
            .Connection = BQConn
            .CommandType = CommandType.Text
            .CommandText = pString
        End With
        lp_AddParameters(objCommand, pValues)
        lresult = objCommand.ExecuteScalar.ToString
        objCommand = Nothing
        If lresult = Nothing Or lresult = String.Empty Then
            lresult = ""
        End If
        Return lresult
    End Function

    ''' <summary>
    ''' Runs a statement on the MYOB connection. True when the driver accepted it; a refusal is
    ''' logged and gives False.
    ''' </summary>
    Public Function gf_ExecuteQueryODBC(ByVal pString As String, ByRef MYOBConn As OdbcConnection, ByVal ParamArray pValues() As Object) As Boolean
        If pString.Trim = "" Then Return False
        Try
            Dim objCommand As New OdbcCommand(pString, MYOBConn)
            lp_AddParameters(objCommand, pValues)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()
            Return True
        Catch ex As Exception
            WriteToLogFile("Error in Executing MYOB Query:" & vbCrLf & pString & vbCrLf & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' First column of the first row as text; "" for no row, NULL or an error.
    ''' </summary>
    Public Function gf_ExecuteQueryScalarODBC(ByVal pString As String, ByRef MYOBConn As OdbcConnection, ByVal ParamArray pValues() As Object) As String
        Dim lresult As String = ""
        If pString.Trim = "" Then Return lresult
        Try
            Dim objCommand As New OdbcCommand(pString, MYOBConn)
            lp_AddParameters(objCommand, pValues)
            Dim ob As Object = objCommand.ExecuteScalar
            If ob IsNot Nothing Then lresult = ob.ToString
            objCommand.Dispose()
        Catch ex As Exception
            WriteToLogFile("Error in MYOB Query:" & vbCrLf & pString & vbCrLf & ex.Message)
        End Try
        Return lresult
    End Function

    Function gf_CleanString(ByVal sInput As String) As String
        Dim strinput As String = sInput.Replace("'", "''")
        strinput = strinput.Trim()
        Return strinput
    End Function

    ''' <summary>
    ''' Cuts a text to the length of the MYOB field it goes to.
    ''' </summary>
    Function CheckIt(ByVal pText As String, ByVal pLength As Integer) As String
        pText = (pText & "").Trim
        If pText.Length > pLength Then pText = pText.Substring(0, pLength)
        Return pText
    End Function

    Public Function gf_AppendSQLInsertString(ByVal pValue As String, Optional ByVal pDataType As String = "String", Optional ByVal pDataProvider As String = "JET")
        Dim strTemp As String = ""

        strTemp = pValue

        Select Case pDataType.ToLower
            Case "guid"
                ' GUIDs require curly braces enclosing the value
                If pDataProvider = "SQL" Then
                    strTemp = "'{" & strTemp & "}'"
                Else
                    strTemp = "{guid {" & strTemp & "}}"
                End If
            Case "number"
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    strTemp = strTemp
                End If
            Case "currency"
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    strTemp = FormatNumber(CDec(strTemp), 2, False, False, False)
                End If
            Case "date", "date2"
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    ' MDI timestamp needs converting to UTC
                    If pDataType.ToLower = "date2" Then
                        strTemp = System.TimeZone.CurrentTimeZone.ToUniversalTime(CDate(strTemp))
                    End If

                    If pDataProvider = "JET" Then
                        strTemp = "#" & strTemp & "#"
                    Else
                        strTemp = "'" & strTemp & "'"
                    End If
                End If
            Case Else   ' includes pDataType = "String", returns wrapped in single quotes
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    strTemp = gf_CleanString(pValue)
                    strTemp = "'" & strTemp & "'"
                End If
        End Select

        Return strTemp
    End Function

    ''' <summary>
    ''' As gf_AppendSQLInsertString, but a date (from either side, in any form CDate reads) is
    ''' written as yyyy-MM-dd HH:mm:ss, so the literal does not depend on the current culture.
    ''' </summary>
    Public Function gf_AppendSQLInsertStringWithDate(ByVal pValue As String, Optional ByVal pDataType As String = "Date", Optional ByVal pDataProvider As String = "JET") As String
        Select Case pDataType.ToLower
            Case "date", "date2"
                If pValue = "" Then Return "NULL"
                Dim dValue As Date = CDate(pValue)
                If pDataType.ToLower = "date2" Then dValue = System.TimeZone.CurrentTimeZone.ToUniversalTime(dValue)
                If pDataProvider = "JET" Then
                    Return "#" & dValue.ToString("yyyy-MM-dd HH:mm:ss") & "#"
                Else
                    Return "'" & dValue.ToString("yyyy-MM-dd HH:mm:ss") & "'"
                End If
            Case Else
                Return gf_AppendSQLInsertString(pValue, pDataType, pDataProvider)
        End Select
    End Function

    Public Function gf_AppendSQLUpdateString(ByVal pFieldName As String, ByVal pValue As String, Optional ByVal pDataType As String = "String", Optional ByVal pDataProvider As String = "JET")
        Dim strTemp As String = ""

        strTemp = pValue

        Select Case pDataType.ToLower
            Case "guid"
                ' GUIDs require curly braces enclosing the value
                If pDataProvider = "SQL" Then
                    strTemp = "'{" & strTemp & "}'"
                Else
                    strTemp = "{guid {" & strTemp & "}}"
                End If
            Case "number"
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    strTemp = "" & strTemp & ""
                End If
            Case "currency"
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    strTemp = FormatNumber(CDec(strTemp), 2, False, False, False)
                End If
            Case "date"
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    ' MDI timestamp needs converting to UTC
                    If pFieldName.ToLower = "lastupdated" Then
                        strTemp = System.TimeZone.CurrentTimeZone.ToUniversalTime(CDate(strTemp))
                    End If

                    If pDataProvider = "JET" Then
                        strTemp = "#" & strTemp & "#"
                    Else
                        strTemp = "'" & strTemp & "'"
                    End If
                End If
            Case Else   ' includes pDataType = "String", returns wrapped in single quotes
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    strTemp = gf_CleanString(pValue)
                    strTemp = "'" & strTemp & "'"
                End If
        End Select

        strTemp = pFieldName & " = " & strTemp
        Return strTemp
    End Function

    Public Function gf_AppendSQLUpdateStringWithDate(ByVal pFieldName As String, ByVal pValue As String, Optional ByVal pDataType As String = "Date", Optional ByVal pDataProvider As String = "JET") As String
        Return pFieldName & " = " & gf_AppendSQLInsertStringWithDate(pValue, pDataType, pDataProvider)
    End Function

    ''' <summary>
    ''' Returns pValue, or pValue with a number added, so that it is not yet used in FieldName of
    ''' TableName and fits FieldLength.
    ''' </summary>
    Public Function gf_ValidateID(ByVal TableName As String, ByVal FieldName As String, ByVal FieldLength As Short, ByVal pValue As String, ByVal pConn As OleDbConnection) As String
        Dim ID As String = pValue
        Dim RowValue As String
        Dim sNext As Boolean
        Dim sCnt As Short = 0
        Do
            Dim strQ As String = "SELECT COUNT(" + FieldName + ") FROM " + TableName + " WHERE "
            strQ = strQ + FieldName + "=?;"
            RowValue = gf_ExecuteQueryScalar(strQ, pConn, ID)
            If RowValue = "" Or RowValue = "0" Then
                Exit Do
            End If
            sCnt = sCnt + 1
            If pValue.EndsWith(":") Then
                sNext = True
                ID = pValue.Substring(0, pValue.Length - 1)
            Else
                sNext = False
                ID = pValue
            End If
            If pValue.Length >= FieldLength Then
                'Replace last char with number
                If sCnt > 9 Then
                    ID = ID.Substring(0, FieldLength - 3)
                Else
                    ID = ID.Substring(0, FieldLength - 2)
                End If
                ID = ID & sCnt
                If sNext Then
                    ID = ID + ":"
                End If
            Else
                'Just add the number to the end
                If sCnt > 9 Then
                    If FieldLength - 2 <= ID.Length Then
                        ID = ID.Substring(0, FieldLength - 2)
                    End If
                Else
                    If FieldLength - 1 <= ID.Length Then
                        ID = ID.Substring(0, FieldLength - 1)
                    End If
                End If
                ID = ID & sCnt
                If sNext Then
                    ID = ID + ":"
                End If
            End If
        Loop

        Return ID
    End Function

    Public Function gf_GetDataTable(ByRef pcnGlobal As OleDb.OleDbConnection, ByVal SQL As String, ByVal pCurrentPage As Short, ByVal pPageSize As Integer, ByVal maxRecords As Integer, ByVal GetAllRows As Boolean, ByVal ParamArray pValues() As Object) As DataTable
        Dim sda As New OleDb.OleDbDataAdapter(SQL, pcnGlobal)
        Dim dset As New DataSet
        Dim dt As New DataTable
        Dim istart As Integer = pCurrentPage * pPageSize

        Try
            lp_AddParameters(sda.SelectCommand, pValues)
            If GetAllRows Then
                sda.Fill(dset, 0, maxRecords, "TC")
                dt = dset.Tables("TC")
                Return dt
            Else
                sda.Fill(dset, istart, pPageSize, "TC")
                dt = dset.Tables("TC")
                Return dt
            End If

        Catch ex As Exception
            gf_GetDataTable = Nothing
        Finally
            dt.Dispose()
            dset.Dispose()
            sda.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' gf_GetDataTable on the MYOB connection. Nothing when the driver refuses the query (logged).
    ''' </summary>
    Public Function gf_GetDataTableMYOB(ByRef pMYOBConn As OdbcConnection, ByVal SQL As String, ByVal pCurrentPage As Short, ByVal pPageSize As Integer, ByVal maxRecords As Integer, ByVal GetAllRows As Boolean, ByVal ParamArray pValues() As Object) As DataTable
        Dim sda As New OdbcDataAdapter(SQL, pMYOBConn)
        Dim dset As New DataSet
        Dim istart As Integer = pCurrentPage * pPageSize

        Try
            lp_AddParameters(sda.SelectCommand, pValues)
            If GetAllRows Then
                sda.Fill(dset, 0, maxRecords, "TC")
            Else
                sda.Fill(dset, istart, pPageSize, "TC")
            End If
            Return dset.Tables("TC")
        Catch ex As Exception
            WriteToLogFile("Error in MYOB Query:" & vbCrLf & SQL & vbCrLf & ex.Message)
            Return Nothing
        Finally
            sda.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The number (Card ID, job, activity or item number) a record goes to MYOB under: a linked
    ''' record's own, or for a new one pValue cut to pLength, with a count added when MYOB already
    ''' has it (as gf_ValidateID does for IDs). "" for a linked record that has none.
    ''' </summary>
    Public Function gf_MYOBNumber(ByRef MYOBConn As OdbcConnection, ByVal TableName As String, ByVal KeyField As String, ByVal pLink As String, ByVal NumberField As String, ByVal pLength As Integer, ByVal pValue As String) As String
        If pLink <> "" Then
            Dim sNumber As String = gf_ExecuteQueryScalarODBC("SELECT " & NumberField & " FROM " & TableName & " WHERE " & KeyField & " = ?;", MYOBConn, CLng(pLink))
            If sNumber = "*None" Then sNumber = ""
            Return sNumber
        End If
        Dim ID As String = CheckIt(pValue, pLength)
        Dim sCnt As Integer = 0
        Do
            Dim sFound As String = gf_ExecuteQueryScalarODBC("SELECT COUNT(*) FROM " & TableName & " WHERE " & NumberField & " = ?;", MYOBConn, ID)
            If sFound = "0" Or sFound = "" Then Exit Do
            sCnt = sCnt + 1
            ID = CheckIt(pValue, pLength - sCnt.ToString.Length) & sCnt
        Loop
        Return ID
    End Function

    ' - returns TRUE if found, FALSE if not found
    Function gf_FindLinkinBQ(ByRef BQConn As OleDb.OleDbConnection, TableName As String, searchID As String, Optional SearchField As String = "PTLinkID", Optional FieldType As String = "GUID") As Boolean
        Dim strQ As String
        If BQConn.State = ConnectionState.Closed Then
            BQConn.Open()
        End If
        strQ = "SELECT COUNT(*) FROM " & TableName & " WHERE " & SearchField & " = ?;"
        Dim rowsExist As String
        Select Case FieldType.ToUpper
            Case "NUMBER"
                If Not IsNumeric(searchID) Then Return False
                rowsExist = gf_ExecuteQueryScalar(strQ, BQConn, CLng(searchID))
            Case "GUID"
                searchID = searchID.Replace("{", "")
                searchID = searchID.Replace("}", "")
                rowsExist = gf_ExecuteQueryScalar(strQ, BQConn, New Guid(searchID))
            Case Else
                rowsExist = gf_ExecuteQueryScalar(strQ, BQConn, searchID)
        End Select

        If rowsExist = "" Then
            Return False
        Else
            If CLng(rowsExist) > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' gf_FindLinkinBQ on the MYOB connection: True when TableName has a row whose SearchField is
    ''' searchID. FieldType is NUMBER or STRING.
    ''' </summary>
    Function gf_FindLinkinMYOB(ByRef MYOBConn As OdbcConnection, ByVal TableName As String, ByVal searchID As String, ByVal SearchField As String, ByVal FieldType As String) As Boolean
        Dim strQ As String = "SELECT COUNT(*) FROM " & TableName & " WHERE " & SearchField & " = ?;"
        Dim rowsExist As String
        If FieldType.ToUpper = "NUMBER" Then
            If Not IsNumeric(searchID) Then Return False
            rowsExist = gf_ExecuteQueryScalarODBC(strQ, MYOBConn, CLng(searchID))
        Else
            rowsExist = gf_ExecuteQueryScalarODBC(strQ, MYOBConn, searchID)
        End If
        Return rowsExist <> "" AndAlso CLng(rowsExist) > 0
    End Function

    Function gf_TimeStampSync(ByVal pParamName As String, ByVal CN As OleDb.OleDbConnection)
        Dim strQ As String = "DELETE FROM BQSTable WHERE ParamName = ?;"
        gf_ExecuteQuery(strQ, CN, pParamName)
        strQ = "INSERT INTO BQSTable(ParamName, ParamValue) VALUES(?,?);"
        gf_ExecuteQuery(strQ, CN, pParamName, CStr(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)))
    End Function

    ''' <summary>
    ''' Reads setting pSection_pKey from BQSTable (the table 001 keeps its settings in);
    ''' pDefault when the name is not stored.
    ''' </summary>
    Public Function gf_GetSettings(ByVal pSection As String, ByVal pKey As String, ByVal pConn As OleDbConnection, ByVal pDefault As String) As String
        Try
            If pConn.State = ConnectionState.Closed Then pConn.Open()
            Dim objCommand As New OleDbCommand("SELECT ParamValue FROM BQSTable WHERE ParamName = ?;", pConn)
            objCommand.Parameters.AddWithValue("@ParamName", pSection & "_" & pKey)
            Dim ob As Object = objCommand.ExecuteScalar
            If ob Is Nothing Then Return pDefault
            Return ob.ToString
        Catch ex As Exception
            WriteToLogFile("Error reading setting " & pSection & "_" & pKey & ":" & vbCrLf & ex.Message)
            Return pDefault
        End Try
    End Function

    ''' <summary>
    ''' Stores setting pSection_pKey in BQSTable, updating the row if the name exists and
    ''' inserting it otherwise; an empty value is stored as NULL (as 001's ff_WriteSettings does).
    ''' </summary>
    Public Sub gf_WriteSettings(ByVal pSection As String, ByVal pKey As String, ByVal pValue As String, ByVal pConn As OleDbConnection)
        Dim sName As String = pSection & "_" & pKey
        If gf_ExecuteQueryScalar("SELECT Count(ParamName) FROM BQSTable WHERE ParamName = ?;", pConn, sName) <> "0" Then
            gf_ExecuteQuery("UPDATE BQSTable SET ParamValue = ? WHERE ParamName = ?;", pConn, pValue, sName)
        Else
            gf_ExecuteQuery("INSERT INTO BQSTable (ParamValue, ParamName) VALUES (?, ?);", pConn, pValue, sName)
        End If
    End Sub

    ''' <summary>
    ''' The WHERE condition (without WHERE) that the send settings of record type pItem put on its
    ''' table in the data file: the date range, the ID ranges, and unless told to ignore the last sync,
    ''' only records changed since the last send. "" for none.
    ''' </summary>
    Public Function gf_BuildSendFilterString(ByVal pItem As String, ByVal pConn As OleDbConnection, ByVal pDataProvider As String) As String
        Dim sDateField As String = "LastUpdated"
        Dim sF1Field As String = ""
        Dim sF2Field As String = ""
        Select Case pItem
            Case "ACTIVITY" : sF1Field = "ActivityID"
            Case "EXPENSEITEM" : sF1Field = "ExpID"
            Case "EMP", "VENDOR" : sF1Field = "EmployeeID"
            Case "CLIENT" : sF1Field = "ClientID"
            Case "PROJECT" : sF1Field = "ProjectID"
            Case "TE" : sDateField = "TEDate" : sF1Field = "EmployeeID" : sF2Field = "ProjectID"
            Case "INV" : sDateField = "InvoiceDate"
            Case "PAYMENT" : sDateField = "PayDate"
            Case "ACCOUNTS" : sF1Field = "AccountID"
        End Select
        Dim sFilter As String = ""
        If gf_GetSettings(SETTINGS_SECTION, pItem & "_SEND_DATEFILTER", pConn, "False") = "True" Then
            sFilter = lf_AddRange(sFilter, sDateField, _
                gf_AppendSQLInsertStringWithDate(gf_GetSettings(SETTINGS_SECTION, pItem & "_SEND_DATEFROM", pConn, ""), "Date", pDataProvider), _
                gf_AppendSQLInsertStringWithDate(gf_GetSettings(SETTINGS_SECTION, pItem & "_SEND_DATETO", pConn, ""), "Date", pDataProvider))
        End If
        sFilter = lf_AddSettingRange(sFilter, sF1Field, pItem & "_SEND_F1", pConn)
        sFilter = lf_AddSettingRange(sFilter, sF2Field, pItem & "_SEND_F2", pConn)
        Dim sLast As String = gf_GetSettings(SETTINGS_SECTION, pItem & "_LASTSEND", pConn, "")
        If gf_GetSettings(SETTINGS_SECTION, pItem & "_SEND_IGNORELAST", pConn, "0") <> "True" And IsDate(sLast) Then
            If sFilter <> "" Then sFilter = sFilter & " AND "
            sFilter = sFilter & "(LastUpdated IS NULL OR LastUpdated >= " & gf_AppendSQLInsertStringWithDate(sLast, "Date", pDataProvider) & ")"
        End If
        Return sFilter
    End Function

    ''' <summary>
    ''' The WHERE condition (without WHERE) that the get settings of record type pItem put on the
    ''' MYOB table it reads: the date range and the ID range. "" for none.
    ''' </summary>
    Public Function gf_BuildGetFilterString(ByVal pItem As String, ByVal pConn As OleDbConnection) As String
        Dim sDateField As String = ""
        Dim sF1Field As String = ""
        Select Case pItem
            Case "ACTIVITY" : sF1Field = "ActivityNumber"
            Case "EXPENSEITEM" : sF1Field = "ItemNumber"
            Case "EMP" : sF1Field = "Name"
            Case "VENDOR" : sF1Field = "Name"
            Case "CLIENT" : sF1Field = "Name"
            Case "PROJECT" : sF1Field = "JobNumber"
            Case "TE" : sDateField = "SlipDate" : sF1Field = "EmployeeName"
            Case "INV" : sDateField = "InvoiceDate"
            Case "PAYMENT" : sDateField = "TransactionDate"
            Case "ACCOUNTS" : sF1Field = "AccountNumber"
        End Select
        Dim sFilter As String = ""
        If sDateField <> "" AndAlso gf_GetSettings(SETTINGS_SECTION, pItem & "_GET_DATEFILTER", pConn, "False") = "True" Then
            sFilter = lf_AddRange(sFilter, sDateField, _
                lf_ODBCDate(gf_GetSettings(SETTINGS_SECTION, pItem & "_GET_DATEFROM", pConn, "")), _
                lf_ODBCDate(gf_GetSettings(SETTINGS_SECTION, pItem & "_GET_DATETO", pConn, "")))
            ' Payment lines carry no date: the range picks their payments.
            If pItem = "PAYMENT" Then sFilter = "CustomerPaymentID IN (SELECT CustomerPaymentID FROM CustomerPayments WHERE " & sFilter & ")"
        End If
        sFilter = lf_AddSettingRange(sFilter, sF1Field, pItem & "_GET_F1", pConn)
        Return sFilter
    End Function

    Private Function lf_ODBCDate(ByVal pValue As String) As String
        If Not IsDate(pValue) Then Return ""
        Return "{d '" & CDate(pValue).ToString("yyyy-MM-dd") & "'}"
    End Function

    Private Function lf_AddRange(ByVal pFilter As String, ByVal pField As String, ByVal pFrom As String, ByVal pTo As String) As String
        If pFrom <> "" And pFrom <> "NULL" Then
            If pFilter <> "" Then pFilter = pFilter & " AND "
            pFilter = pFilter & pField & " >= " & pFrom
        End If
        If pTo <> "" And pTo <> "NULL" Then
            If pFilter <> "" Then pFilter = pFilter & " AND "
            pFilter = pFilter & pField & " <= " & pTo
        End If
        Return pFilter
    End Function

    Private Function lf_AddSettingRange(ByVal pFilter As String, ByVal pField As String, ByVal pKey As String, ByVal pConn As OleDbConnection) As String
        If pField = "" OrElse gf_GetSettings(SETTINGS_SECTION, pKey & "ON", pConn, "False") <> "True" Then Return pFilter
        Dim sFrom As String = gf_GetSettings(SETTINGS_SECTION, pKey & "FROM", pConn, "")
        Dim sTo As String = gf_GetSettings(SETTINGS_SECTION, pKey & "TO", pConn, "")
        If sFrom <> "" Then sFrom = "'" & gf_CleanString(sFrom) & "'"
        If sTo <> "" And sTo <> "False" Then sTo = "'" & gf_CleanString(sTo) & "'" Else sTo = ""
        Return lf_AddRange(pFilter, pField, sFrom, sTo)
    End Function

    ''' <summary>
    ''' Adds the default record of pType that a synced record needs. "PROJECT": a project pID,
    ''' named pName, for client pID.
    ''' </summary>
    Public Sub gp_AddDefault(ByVal pType As String, ByVal pConn As OleDbConnection, ByVal pID As String, ByVal pIsPhase As Boolean, ByVal pName As String)
        If pType.ToUpper = "PROJECT" Then
            gf_ExecuteQuery("INSERT INTO Project(ProjectID,ProjectName,ClientID,ProjectIsPhase,ProjectStatus,LastUpdated) VALUES(?,?,?,?,?,?);", _
                pConn, pID, pName, pID, IIf(pIsPhase, -1, 0), "Active", System.TimeZone.CurrentTimeZone.ToUniversalTime(Now))
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the MYOB company file ("MYOB") or the MYOB program ("MYOBApp"), starting
    ''' at pStartPath. "" when cancelled.
    ''' </summary>
    Public Function displayDialog(ByVal pWhich As String, ByVal pStartPath As String) As String
        Dim openFile As New System.Windows.Forms.OpenFileDialog
        If pWhich = "MYOBApp" Then
            openFile.Filter = "MYOB Program (*.exe)|*.exe|All Files (*.*)|*.*"
            openFile.Title = "Select the MYOB Program"
        Else
            openFile.Filter = "MYOB Company Files (*.myo)|*.myo|All Files (*.*)|*.*"
            openFile.Title = "Select the MYOB Company File"
        End If
        If pStartPath <> "" Then openFile.InitialDirectory = pStartPath
        openFile.CheckFileExists = True
        openFile.Multiselect = False
        If openFile.ShowDialog() <> DialogResult.OK Then Return ""
        displayDialog = openFile.FileName
        openFile.Dispose()
    End Function

    ''' <summary>
    ''' Appends a line to the sync log beside the program (BQMYOBLogFile_MMYYYY.txt).
    ''' </summary>
    Public Sub WriteToLogFile(ByVal OutStream As String)
        Try
            Dim strLogName As String = "BQMYOBLogFile_" & Month(Today()) & Year(Today()) & ".txt"
            Dim SW As New StreamWriter(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), strLogName), True, System.Text.Encoding.Default)
            Try
                SW.WriteLine(Date.Now() & vbCrLf & OutStream & vbCrLf & vbCrLf)
            Finally
                SW.Close()
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Styles the settings form's drop-down lists (UltraCombo, late bound), as 001's gp_SetColorScheme
    ''' does for its grids and combos: flat, themed, white with alternating rows, Verdana 8, header
    ''' click sorts; read-only ones select whole rows. Styling is skipped where the control lacks a
    ''' setting, so a list always shows.
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal ctrl As Object, Optional ByVal AutoFitColumns As Boolean = False, Optional ByVal DoResize As Boolean = False, Optional ByVal ShowRowSelector As Boolean = True, Optional ByVal isEditable As Boolean = True, Optional ByVal CellHighlight As Short = 10, Optional ByVal MaxBandNumber As Short = 0)
        On Error Resume Next
        Dim L_iIndex As Short
        ctrl.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        ctrl.UseOsThemes = Infragistics.Win.DefaultableBoolean.True
        With ctrl.DisplayLayout
            If isEditable = False Then
                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
                .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                .Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            End If
            .Appearance.BackColor = System.Drawing.Color.White
            .Appearance.FontData.Name = "Verdana"
            .Appearance.FontData.SizeInPoints = 8
            For L_iIndex = 0 To MaxBandNumber
                .Bands(L_iIndex).Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
                .Bands(L_iIndex).Override.RowAlternateAppearance.BackColor = Color.White
                .Bands(L_iIndex).Override.RowAlternateAppearance.BackColor2 = Color.GhostWhite
            Next
            If ShowRowSelector = True Then
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
            Else
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
            End If
            If AutoFitColumns = True Then .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        End With
        If TypeOf ctrl Is Infragistics.Win.UltraWinGrid.UltraCombo Then
            ctrl.CharacterCasing = CharacterCasing.Normal
            ctrl.Appearance.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' Type-ahead for a drop-down list (late bound): after a printable key, the first row whose first
    ''' column starts with the text typed becomes the active row; with pComplete the text is completed
    ''' from it and the added part selected. Other keys are ignored.
    ''' </summary>
    Public Sub gp_ddkeyup(ByVal e As KeyEventArgs, ByVal pCombo As Object, ByVal pComplete As Boolean)
        Select Case e.KeyCode
            Case Is < 32, 33 To 47, 91 To 95, 112 To 185, Is > 228
                Exit Sub
        End Select
        On Error Resume Next
        Dim sTyped As String = pCombo.Text & ""
        If sTyped = "" Then Exit Sub
        For Each oRow As Object In pCombo.Rows
            Dim sValue As String = oRow.Cells(0).Text & ""
            If sValue.StartsWith(sTyped, StringComparison.OrdinalIgnoreCase) Then
                pCombo.ActiveRow = oRow
                If pComplete Then
                    pCombo.Text = sTyped & sValue.Substring(sTyped.Length)
                    pCombo.SelectionStart = sTyped.Length
                    pCombo.SelectionLength = sValue.Length - sTyped.Length
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives a form's tab control the look of the program's tabs.
    ''' </summary>
    Public Sub gp_SetTabs(ByVal pTabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl)
        pTabControl.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2007
        pTabControl.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
    End Sub

    ''' <summary>
    ''' Shows row i (from 0) of pCount on objProg and lets a Cancel click through. True when the user
    ''' confirms the cancel; MYOBSyncCancelPressed is then set for the caller. Answering No clears
    ''' CancelStatus.
    ''' </summary>
    Public Function gf_ProgressCancelled(ByRef objProg As frmProgess, ByVal pCaption As String, ByVal i As Integer, ByVal pCount As Integer) As Boolean
        objProg.lblProgress.Text = pCaption & " " & (i + 1).ToString & " of " & pCount.ToString
        objProg.prgBar.Maximum = pCount
        objProg.prgBar.Value = i + 1
        System.Windows.Forms.Application.DoEvents()
        If objProg.CancelStatus > 0 Then
            If MessageBox.Show("Are you sure that you want to cancel?", "Alert", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                BQMYOBMain.MYOBSyncCancelPressed = True
                Return True
            End If
            objProg.CancelStatus = 0
        End If
        Return False
    End Function

    ''' <summary>
    ''' The names MYOB's import tables identify card pCardID by: CoLastName (surname of a person, name
    ''' of a company) and FirstName. False when there is no such card.
    ''' </summary>
    Public Function gf_GetCardNames(ByRef MYOBConn As OdbcConnection, ByVal pCardID As String, ByRef pCoLastName As String, ByRef pFirstName As String) As Boolean
        pCoLastName = ""
        pFirstName = ""
        If Not IsNumeric(pCardID) Then Return False
        Dim dtCard As DataTable = gf_GetDataTableMYOB(MYOBConn, "SELECT IsIndividual, LastName, Name, FirstName FROM Cards WHERE CardRecordID = ?;", 0, 10, 10, True, CLng(pCardID))
        If dtCard Is Nothing OrElse dtCard.Rows.Count = 0 Then Return False
        If dtCard.Rows(0).Item("IsIndividual") & "" = "Y" Then
            pCoLastName = dtCard.Rows(0).Item("LastName") & ""
        Else
            pCoLastName = dtCard.Rows(0).Item("Name") & ""
        End If
        pFirstName = dtCard.Rows(0).Item("FirstName") & ""
        Return True
    End Function

    ''' <summary>
    ''' UTC now, the form every LastUpdated is kept in.
    ''' </summary>
    Public Function gf_NowUTC() As Date
        Return System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
    End Function

End Module
