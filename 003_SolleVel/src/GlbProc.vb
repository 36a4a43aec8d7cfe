Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Module GlbProc

    Public AppTitle As String = "BQWind2 Conversion Wizard"
    Public bqDataProvider As String = "JET"

    Public gb_cancelPressed As Boolean = False
    Public CancelPressed As Boolean = False

    ' Global for determining the source DB type
    Enum DBType
        Wind2NonSQL = 0
        Wind2SQL = 1
        DeltekFMSSQL = 2
    End Enum
    Public thisDBType As DBType = DBType.Wind2NonSQL

    ' Constants used by the MsgBox() dialogs.
    ' Used with MsgBox() and gbDisplayMessageStatusBarText:
    Public Const msgInfoOK = vbInformation + vbOKOnly
    Public Const msgQYN = vbQuestion + vbYesNo
    Public Const msgCOK = vbCritical + vbOKOnly
    Public Const msgCYN = vbCritical + vbYesNo

    'Constants used with the Help file
    Public Const HELP_CONTEXT = &H1

    Declare Function BQHelp Lib "user32" Alias "WinHelpA" (ByVal hwnd As Integer, ByVal lpHelpFile As String, ByVal wCommand As Integer, ByVal dwData As Integer) As Integer

    Public sConnection As String
    Public sConnectionW2 As String
    Public sConnCardFile As String

    Public cnW2 As OleDbConnection
    Public cnCardFile As OleDbConnection
    Public cnBQ As OleDbConnection

#Region "Connection to Old Database Access key"

#End Region

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Function: gf_ExecuteQuery
    ' Description: Executes the query string and returns the result.
    ' ** END HEADER - DO NOT ALTER OR CUT THIS LINE
    Public Function gf_ExecuteQuery(ByVal pString As String, ByRef BQConn As OleDbConnection) As Integer
        Dim lresult As Integer = -1
        If BQConn.State = ConnectionState.Closed Then
            BQConn.Open()
        End If
        If pString.Trim = "" Then Return lresult
        ' use this connection
        Dim objCommand As OleDbCommand
        Try
            objCommand = New OleDbCommand
            With objCommand
                .Connection = BQConn
                .CommandType = CommandType.Text
                .CommandText = pString
            End With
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
    Public Function gf_ExecuteQueryScalar(ByVal pString As String, ByRef BQConn As OleDbConnection) As String
        Dim lresult As String = ""
        If pString.Trim = "" Then Return lresult
        On Error Resume Next
        Dim objCommand As New OleDbCommand
        With objCommand
            .Connection = BQConn
            .CommandType = CommandType.Text
            .CommandText = pString
        End With
        Dim ob As Object = objCommand.ExecuteScalar
        lresult = ob.ToString
        objCommand = Nothing
        If lresult = Nothing Or lresult = String.Empty Then
            lresult = ""
        End If
        Return lresult
    End Function

    Function gf_CleanPhoneNumber(ByVal strPhoneNumber As String) As String
        On Error Resume Next
        strPhoneNumber = strPhoneNumber.Replace(" ", "")
        strPhoneNumber = strPhoneNumber.Replace("(", "")
        strPhoneNumber = strPhoneNumber.Replace(")", "")
        strPhoneNumber = strPhoneNumber.Replace(".", "")
        strPhoneNumber = strPhoneNumber.Replace("-", "")
        strPhoneNumber = strPhoneNumber.Replace("_", "")
        strPhoneNumber = strPhoneNumber.Replace("[", "")
        strPhoneNumber = strPhoneNumber.Replace("]", "")
        strPhoneNumber = strPhoneNumber.Replace(",", "")
        Return strPhoneNumber
    End Function
    Function gf_FormatPhoneNumber(ByVal strPhoneNumber As String) As String
        Try
            If strPhoneNumber Is Nothing Or strPhoneNumber = "" Then
                Return strPhoneNumber
            End If

            Dim numPhoneNumber As Long = 0
            Dim strTemp As String = strPhoneNumber

            numPhoneNumber = CDbl(strPhoneNumber)
            If numPhoneNumber = 0 Then
                Return strPhoneNumber
            End If

            'xx(xx)xxx-xxxxx
            If strTemp.Length > 7 Then
                strTemp = Format(numPhoneNumber, "(###) ###-####")
            Else
                strTemp = Format(numPhoneNumber, "###-####")
            End If
            Return strTemp
        Catch
            Return ""
        End Try
    End Function
    Function gf_FormatSSN(ByVal strSSN As String) As String

        If strSSN Is Nothing Or strSSN = "" Then
            Return strSSN
        End If

        Dim numSSN As Long = 0
        Dim strTemp As String = strSSN

        numSSN = CDbl(strSSN)
        If numSSN = 0 Then Return strSSN
        Try
            If strTemp.Length > 7 Then
                strTemp = Format(numSSN, "###-##-####")
            Else
                strTemp = Format(numSSN, "###-####")
            End If
        Catch ex As Exception

        End Try
        Return strTemp
    End Function

    Function gf_CleanString(ByVal sInput As String) As String
        Dim strinput As String = sInput.Replace("'", "''")
        strinput = strinput.Trim()
        Return strinput
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Function: gf_AppendSQLInsertString
    ' Description: Validates and properly formats strings for SQL INSERT statements
    '              based on their data type, and returns the SQL-safe string.
    '
    ' Parameters: pValue	         - string to be validated and reformatted
    '             pDataType       - string data type to compare for validation
    '             pDataProvider   - the data provider: JET, SQLOLEDB
    '
    ' ** END HEADER - DO NOT ALTER OR CUT THIS LINE
    Public Function gf_AppendSQLInsertString(ByVal pValue As String, Optional ByVal pDataType As String = "String", Optional ByVal pDataProvider As String = "JET")
        Dim strTemp As String = ""

        strTemp = pValue

        ' wizard checks for validity before calling function
        ' function assumes pValue is passed in as valid

        ' generate string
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
                ' need to pay attention to SQL vs. JET stleee dates
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    ' MDI timestamp needs converting to UTC
                    If pDataType.ToLower = "date2" Then
                        strTemp = System.TimeZone.CurrentTimeZone.ToUniversalTime(CDate(strTemp))
                    End If

                    ' now format
                    If pDataProvider = "JET" Then
                        strTemp = "#" & strTemp & "#"
                    Else    ' SQLOLEDB & SQLNCLI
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

    Function gf_ReplaceJunkChars(ByVal strName As String) As String
        Dim strTemp As String = strName
        strTemp = strTemp.Replace(",", " ")
        strTemp = strTemp.Replace("#", " ")
        strTemp = strTemp.Replace(";", " ")
        strTemp = strTemp.Replace("'", " ")
        Return strTemp
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Function: gf_ValidateID
    ' Description: Validates that the pValue specified is not already
    '              in the datasource specified.
    '
    ' Parameters: 
    '   pDataSource  - the datasource to check, MUST be the recordset form of a table,
    '                  specifically the primary key field in the recordset is the 
    '                  one in question
    '   pValue	      - string to be validated and reformatted
    '   FieldName    - field that shoudl be checked
    '
    ' ** END HEADER - DO NOT ALTER OR CUT THIS LINE
    Public Function gf_ValidateID(ByVal TableName As String, ByVal FieldName As String, ByVal FieldLength As Short, ByVal pValue As String, ByVal pConn As OleDbConnection) As String
        Dim ID As String = pValue
        Dim RowValue As String
        Dim sNext As Boolean
        Dim sCnt As Short = 0
        Do
            Dim strQ As String = "SELECT COUNT(" + FieldName + ") FROM " + TableName + " WHERE "
            strQ = strQ + FieldName + "='" + ID.Replace("'", "''") + "';"
            RowValue = gf_ExecuteQueryScalar(strQ, pConn)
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
                    'two digit number
                    ID = ID.Substring(0, FieldLength - 3)
                Else
                    ' one digit number
                    ID = ID.Substring(0, FieldLength - 2)
                End If
                ID = ID & sCnt
                If sNext Then
                    ID = ID + ":"
                End If
            Else
                'Just add the number to the end
                If sCnt > 9 Then
                    'two digit number passes fieldsize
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

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Function: gf_AppendSQLUpdateString
    ' Description: Validates and properly formats strings for SQL UPDATE statements
    '              based on their data type, and returns the SQL-safe string.
    '
    ' Parameters: pFieldName	   - field name for UPDATE statement
    '             pValue	       - string to be validated and reformatted
    '             pDataType     - string data type to compare for validation
    '             pDataProvider - the data provider: JET, SQLOLEDB
    '
    ' ** END HEADER - DO NOT ALTER OR CUT THIS LINE
    Public Function gf_AppendSQLUpdateString(ByVal pFieldName As String, ByVal pValue As String, Optional ByVal pDataType As String = "String", Optional ByVal pDataProvider As String = "JET")
        Dim strTemp As String = ""

        strTemp = pValue

        ' wizard checks for validity before calling function
        ' function assumes pValue is passed in as valid

        ' generate string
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
                ' need to pay attention to SQL vs. JET stleee dates
                If strTemp = "" Then
                    strTemp = "NULL"
                Else
                    ' MDI timestamp needs converting to UTC
                    If pFieldName.ToLower = "lastupdated" Then
                        strTemp = System.TimeZone.CurrentTimeZone.ToUniversalTime(CDate(strTemp))
                    End If

                    ' now format
                    If pDataProvider = "JET" Then
                        strTemp = "#" & strTemp & "#"
                    Else    ' SQLOLEDB & SQLNCLI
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

        ' return the string in UPDATE form
        strTemp = pFieldName & " = " & strTemp
        Return strTemp
    End Function
    Public Function gf_GetDataTable(ByRef pcnGlobal As OleDb.OleDbConnection, ByVal SQL As String, ByVal pCurrentPage As Short, ByVal pPageSize As Integer, ByVal maxRecords As Integer, Optional ByVal GetAllRows As Boolean = False) As DataTable
        Dim sda As New OleDb.OleDbDataAdapter(SQL, pcnGlobal)
        Dim dset As New DataSet
        Dim dt As New DataTable
        Dim istart As Integer = pCurrentPage * pPageSize

        Try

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

    ' - returns TRUE if found, FALSE if not found

    Function gf_FindLinkinBQ(ByRef BQConn As OleDb.OleDbConnection, TableName As String, searchID As String, Optional SearchField As String = "PTLinkID", Optional FieldType As String = "GUID") As Boolean
        Dim strQ As String
        If BQConn.State = ConnectionState.Closed Then
            BQConn.Open()
        End If
        Select Case FieldType.ToUpper
            Case "NUMBER"
                strQ = "SELECT COUNT(*) FROM " & TableName & " WHERE " _
                    & SearchField & " = " & searchID & ";"
            Case "GUID"
                searchID = searchID.Replace("{", "")
                searchID = searchID.Replace("}", "")
                strQ = "SELECT COUNT(*) FROM " & TableName & " WHERE " _
                    & SearchField & " = {guid {" & searchID _
                    & "}};"
            Case "STRING"
                strQ = "SELECT COUNT(*) FROM " & TableName & " WHERE " _
                    & SearchField & " = '" & searchID.Replace("'", "''") & "';"
        End Select

        Dim rowsExist As String = gf_ExecuteQueryScalar(strQ, BQConn)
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
    Function gf_FindLinkinBQEmp(ByRef BQConn As OleDb.OleDbConnection, TableName As String, searchID As String, Optional SearchField As String = "PTLinkID", Optional FieldType As String = "GUID") As Boolean
        Dim strQ As String

        searchID = searchID.Replace("{", "")
        searchID = searchID.Replace("}", "")
        searchID = searchID.Replace("'", "''")
        If BQConn.State = ConnectionState.Closed Then
            BQConn.Open()
        End If

        ' the field and table do not matter for Emp searchs
        If TableName = "Employee" Then
            strQ = "SELECT COUNT(*) FROM Employee WHERE " _
                & SearchField & " = '" & searchID _
                & "' AND (isSub IS NULL OR isSub = 0);"
        Else
            strQ = "SELECT COUNT(*) FROM Employee WHERE " _
                & SearchField & " = '" & searchID _
                & "' AND (isSub IS NULL OR isSub = -1);"
        End If

        Dim rowsExist As String = gf_ExecuteQueryScalar(strQ, BQConn)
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

    Function gf_TimeStampSync(ByVal pParamName As String, ByVal CN As OleDb.OleDbConnection)
        ' 5.1.9 and higher don't have a BQSTable for Access so let's make it!

        ' For SQL 5.1.9 and higher the table exists in SQL already so this function
        ' will essentially do nothing since no BQSTable will appear in the BQSTable table
        ' therefore will not override SEL_ things.

        Dim strQ As String = "DELETE FROM BQSTable WHERE ParamName = '" & pParamName.Replace("'", "''") & "';"
        gf_ExecuteQuery(strQ, CN)
        strQ = "INSERT INTO BQSTable(ParamName, ParamValue) VALUES('" & pParamName.Replace("'", "''") & "','" & System.TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "');"
        gf_ExecuteQuery(strQ, CN)
    End Function

    Function gf_CalcTimeLeft(startTime As DateTime, currentItem As Integer, TotalItems As Integer) As String
        Dim returnString As String = " " & currentItem & " of " & TotalItems

        If currentItem = 0 Then
            Return returnString
        End If

        Dim secondsLeft As Integer = 0
        Dim timecheck As TimeSpan = Now.Subtract(startTime)
        secondsLeft = CInt(CLng(timecheck.TotalSeconds) * (TotalItems - currentItem) \ currentItem)
        If secondsLeft < 60 Then
            returnString = returnString & " - " & secondsLeft & " seconds"
        ElseIf secondsLeft > 60 And secondsLeft < 3600 Then
            returnString = returnString & " - " & secondsLeft \ 60 & " Minutes, " & secondsLeft Mod 60 & " seconds"
        Else
            returnString = returnString & " - " & secondsLeft \ 3600 & " hours " & (secondsLeft Mod 3600) \ 60 & " Minutes, " & ((secondsLeft Mod 3600) Mod 60) & " seconds"
        End If
        Return returnString
    End Function

    Public Sub WriteToLogFile(ByVal OutStream As String)
        Dim logPath As String = Application.ExecutablePath
        Dim filename As String
        Dim strLogName As String
        'localize the application path
        logPath = Path.GetDirectoryName(logPath)
        filename = "\BQWind2FMSLogFile"

        Try

            strLogName = filename & "_" & Month(Today()) & Year(Today()) & ".txt"
            Dim SW As StreamWriter
            Try
                'Create a temp file
                SW = New StreamWriter(logPath & "\" & strLogName, True, System.Text.Encoding.Default)
                'Write error string
                SW.WriteLine(Date.Now() & vbCrLf & OutStream & vbCrLf & vbCrLf)

            Catch ex As Exception
                Throw ex
            Finally
                SW.Close()

            End Try

        Catch ex As Exception
        End Try
    End Sub

#Region "SubRoutine to write the value to a key in registry"
    Sub gp_WritetoReg(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)

        Dim BufferKey As String

        BufferKey = BufferString
        Dim myreg As Microsoft.Win32.RegistryKey
        myreg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(BufferKey)
        myreg.SetValue(TheKey, TheKeyValue)

        'Close key
        myreg.Close()

    End Sub
#End Region

    Function DoEncrypt(ByVal StringPassed As String) As String
        'This function encrypts the password and returns it to vb6 form
        Dim txtEncryptedString As String
        Dim txtString As String
        Dim Cnt As Integer

        If StringPassed Is Nothing Then StringPassed = "" 'Null checking is taken care by VB.NET
        txtEncryptedString = ""
        txtString = ""
        Cnt = 0
        Do
            txtEncryptedString = gf_crypt("E", "BRINOMEX", StringPassed)
            txtEncryptedString = txtEncryptedString.Replace(Chr(0), "")
            txtString = gf_crypt("D", "BRINOMEX", txtEncryptedString)
            txtString = txtString.Replace(Chr(0), "")
            If txtString = StringPassed Then
                DoEncrypt = txtEncryptedString
                Exit Do
            End If
            Cnt = Cnt + 1
        Loop While Cnt <= 100
        Return txtEncryptedString
    End Function
    Function gf_TrimToFieldSize(ByVal pText As String, ByVal pSize As Short) As String
        If pText = "" Then
            ' they passed in a blank string, return as is
            Return pText
        End If

        Dim strTemp As String = pText

        If pText.Length > pSize Then
            strTemp = pText.Substring(0, pSize)
        End If

        Return strTemp
    End Function


End Module
