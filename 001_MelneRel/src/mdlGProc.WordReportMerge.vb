Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Infragistics.Win.UltraWinEditors
Imports System.io
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart

Imports BQPTIntegration90

Partial Module mdlGProc
    ''' <summary>
    ''' Merges a Word report template that is named by the caller and stored under the report
    ''' folder's WordTemplate directory. It uses one row per client: summed billed and applied
    ''' amounts, their difference as Balance, and the earliest invoice date with its age. Optional
    ''' filters are appended to the WHERE clause after rewriting a braced range form into
    ''' BETWEEN/AND. gf_FilterString builds a condition string from a row of six numbered filter
    ''' slots plus an optional custom query. Slots 1 and 2 are date ranges and the rest are typed
    ''' ranges. The conditions are joined by each slot's own AND/OR choice.
    ''' </summary>
    Public Sub gp_MergeWordReport(ByVal pstrReportName As String, Optional ByVal pstrSQLFilters As String = "")
        ' The connection, template path, template name, provider and application path are all set
        ' on the report object here, before the SQL string and RunReport at the end.
        Dim prptReport As New BQWordReport90.clsBQWordReport90
        Dim strSQL As String
        prptReport.SetConnectionString = gs_ConnectString
        prptReport.SetWordReportPath = gs_ReportDir & "WordTemplate"
        prptReport.SetWordReportName = pstrReportName
        prptReport.SetDataProvider = gs_DataProvider
        prptReport.SetAppPath = AppPath

        'Set the SQL
        If gs_DataProvider.ToUpper = "SQL" Then
            ' Results are grouped by ClientID only, so every client and company column is wrapped
            ' in Max to reduce it to one value per group. Company is listed without a join
            ' condition, so its columns are also collapsed by Max.
            strSQL = "SELECT Max(Client.ClientCompany) AS ClientCompany, Max(Client.ClientStreet) AS ClientStreet, Max(Client.ClientFName) AS ClientFName, Max(Client.ClientLName) AS ClientLName, "
            strSQL = strSQL & "Max(Client.ClientCity) AS ClientCity, Max(Client.ClientState) AS ClientState, Max(Client.ClientZip) AS ClientZip, "
            strSQL = strSQL & "Max(Company.CoName) AS CoName, Max(Company.CoAddress) AS CoAddress, Max(Company.CoCity) AS CoCity, "
            strSQL = strSQL & "Max(Company.CoState) AS CoState, Max(Company.CoZip) AS CoZip, TransactionTable.ClientID, "
            strSQL = strSQL & "Sum(TransactionTable.TransactionInvBillAmt) AS pTransactionInvBillAmt, "
            strSQL = strSQL & "Sum(TransactionTable.TransactionPayAmtApplied) AS pTransactionPayAmtApplied, "
            strSQL = strSQL & "Sum([TransactionInvBillAmt])-Sum([TransactionPayAmtApplied]) AS Balance, "
            strSQL = strSQL & "Min(TransactionTable.InvoiceDate) AS pInvoiceDate, GETDATE()-Min([InVoiceDate]) AS Age "
            strSQL = strSQL & "FROM Company, Client INNER JOIN TransactionTable ON Client.ClientID = TransactionTable.ClientID "
            ' Only transactions whose invoice number is not '0' are counted.
            strSQL = strSQL & "WHERE TransactionTable.TransactionInvNum <> '0' "
            If pstrSQLFilters <> "" Then
                Dim strFilters As String
                ' Braces are stripped and every " IN " and " TO " is rewritten. For example,
                ' {Client.ClientState} IN 'A' TO 'M' becomes Client.ClientState BETWEEN 'A' AND
                ' 'M'.
                strFilters = pstrSQLFilters.Replace("{", "").Replace("}", "").Replace(" IN ", " BETWEEN ").Replace(" TO ", " AND ")
                strSQL = strSQL & " AND " & strFilters & " "
            End If
            strSQL = strSQL & "GROUP BY TransactionTable.ClientID;"
        Else
            ' Any provider other than "SQL", compared case-insensitively, gets the same query, but
            ' with Now() in place of GETDATE() for the age.
            strSQL = "SELECT Max(Client.ClientCompany) AS ClientCompany, Max(Client.ClientStreet) AS ClientStreet, Max(Client.ClientFName) AS ClientFName, Max(Client.ClientLName) AS ClientLName, "
            strSQL = strSQL & "Max(Client.ClientCity) AS ClientCity, Max(Client.ClientState) AS ClientState, Max(Client.ClientZip) AS ClientZip, "
            strSQL = strSQL & "Max(Company.CoName) AS CoName, Max(Company.CoAddress) AS CoAddress, Max(Company.CoCity) AS CoCity, "
            strSQL = strSQL & "Max(Company.CoState) AS CoState, Max(Company.CoZip) AS CoZip, TransactionTable.ClientID, "
            strSQL = strSQL & "Sum(TransactionTable.TransactionInvBillAmt) AS pTransactionInvBillAmt, "
            strSQL = strSQL & "Sum(TransactionTable.TransactionPayAmtApplied) AS pTransactionPayAmtApplied, "
            strSQL = strSQL & "Sum([TransactionInvBillAmt])-Sum([TransactionPayAmtApplied]) AS Balance, "
            strSQL = strSQL & "Min(TransactionTable.InvoiceDate) AS pInvoiceDate, Now()-Min([InVoiceDate]) AS Age "
            strSQL = strSQL & "FROM Company, Client INNER JOIN TransactionTable ON Client.ClientID = TransactionTable.ClientID "
            strSQL = strSQL & "WHERE TransactionTable.TransactionInvNum <> '0' "
            If pstrSQLFilters <> "" Then
                Dim strFilters As String
                strFilters = pstrSQLFilters.Replace("{", "").Replace("}", "").Replace(" IN ", " BETWEEN ").Replace(" TO ", " AND ")
                strSQL = strSQL & " AND " & strFilters & " "
            End If
            strSQL = strSQL & " GROUP BY TransactionTable.ClientID;"
        End If
        ' The SQL must be set before RunReport, which reads it together with the settings above.
        prptReport.SetSQLString = strSQL
        prptReport.RunReport()

    End Sub
    ''' <summary>
    ''' Reads the columns Q1… to Q6… of one saved row and QueryString, QSon and QSAnd. It returns ""
    ''' when no slot is on and there is no custom query.
    ''' </summary>
    Public Function gf_FilterString(ByVal dr As DataRow) As String
        Dim strTemp As String = ""
        Dim strField As String
        Dim strFrom As String
        Dim strTo As String
        Dim strFilterString As String = ""
        Dim lngCount As Short
        Dim strQueryString As String
        Dim strFieldType As String

        Try
            For lngCount = 1 To 6
                ' A slot counts only when its QnOn value is present and non-zero. The remaining
                ' slots are still read.
                If Not IsDBNull(dr("Q" & lngCount & "On")) Then
                    If dr("Q" & lngCount & "On") <> 0 Then
                        strTemp = ""
                        strFieldType = ""
                        ' strFieldType is cleared first and then read after this call to pick how
                        ' the range is compared.
                        strField = gf_GetReportFieldName(dr("Q" & lngCount & "Field") & "", strFieldType)
                        strFrom = dr("Q" & lngCount & "From") & ""
                        strTo = dr("Q" & lngCount & "To") & ""
                        ' A one-sided range becomes a single value. For example, From "5" with To
                        ' "" makes both bounds "5".
                        If strTo = "" And strFrom <> "" Then strTo = strFrom
                        If strFrom = "" And strTo <> "" Then strFrom = strTo

                        If lngCount <= 2 Then 'Date Custom
                            ' For any preset other than "Custom", the preset name and both bounds
                            ' are handed to gp_selStaticDate. A "Custom" range keeps the stored
                            ' bounds, which CDate must then be able to read.
                            If dr("Q" & lngCount & "DateRange") & "" <> "Custom" Then
                                Call gp_selStaticDate(dr("Q" & lngCount & "DateRange") & "", strFrom, strTo)
                            End If
                            Dim strFromYear As String = CDate(strFrom).Year
                            Dim strFromMonth As String = CDate(strFrom).Month
                            Dim strFromDay As String = CDate(strFrom).Day
                            Dim strToYear As String = CDate(strTo).Year
                            Dim strToMonth As String = CDate(strTo).Month
                            Dim strToDay As String = CDate(strTo).Day
                            strTemp = "("
                            ' Each bound is written as Date(year, month, day), with unpadded
                            ' numbers taken from the parsed value, so the text does not depend on
                            ' the machine's date format.
                            strTemp = strTemp & strField & " >= Date(" & strFromYear & ", " & strFromMonth & ", " & strFromDay & ") "
                            strTemp = strTemp & "AND " & strField & " <= Date(" & strToYear & ", " & strToMonth & ", " & strToDay & ")"
                            strTemp = strTemp & ")"
                        Else
                            'non-date fields
                            'The default range option (From - To) should
                            'generate the following kind of WHERE clause:
                            '( (ClientCities.City >= 'A' ) AND
                            '(ClientCities.City <= 'E re')
                            'if the user wants to set the string for all fields should look like
                            '(ClientCities.City >= 'A' ) AND
                            '(ClientCities.City <= 'Z')

                            If (strFrom = "") Or (strTo = "") Then
                                ' An empty bound leaves strTemp as "", so the join step below adds
                                ' nothing for this slot.
                                GoTo nextitem
                            Else
                                'Now, build it dependent on the data type
                                Select Case strFieldType
                                    Case "Boolean"
                                        'The Report Manager saves the Yes/No text its lists show
                                        If strFrom = "Yes" Or strFrom = "No" Then strFrom = CStr(strFrom = "Yes")
                                        If strTo = "Yes" Or strTo = "No" Then strTo = CStr(strTo = "Yes")
                                        strTemp = "("
                                        strTemp = strTemp & strField & " = " & CBool(strFrom) & " "
                                        strTemp = strTemp & "OR " & strField & " = " & CBool(strTo) & ""
                                        strTemp = strTemp & ")"
                                    Case "Integer"
                                        strTemp = "("
                                        ' Integer bounds are written unquoted. All other types
                                        ' fall to the quoted text comparison below.
                                        strTemp = strTemp & strField & " >= " & strFrom & " "
                                        strTemp = strTemp & "AND " & strField & " <= " & strTo & ""
                                        strTemp = strTemp & ")"
                                    Case Else
                                        strTemp = "("
                                        strTemp = strTemp & strField & " >= '" & strFrom & "' "
                                        strTemp = strTemp & "AND " & strField & " <= '" & strTo & "'"
                                        strTemp = strTemp & ")"
                                End Select
                            End If
                        End If
nextitem:
                        ' The first condition stands alone. Each later one is joined by AND when
                        ' its own QnAnd is non-zero, or by OR otherwise, with no grouping. For
                        ' example, slots giving A, then B with OR, then C with AND yield "A OR B
                        ' AND C".
                        If strTemp <> "" Then
                            If strFilterString <> "" Then
                                If dr("Q" & lngCount & "And") <> 0 Then
                                    strFilterString = strFilterString & " AND " & strTemp
                                Else
                                    strFilterString = strFilterString & " OR " & strTemp
                                End If
                            Else
                                strFilterString = strTemp
                            End If
                        End If
                    End If
                End If
            Next
            strQueryString = Trim(dr("QueryString") & "")
            'NB: Custom sql from setup
            If strQueryString.Trim <> "" Then
                    ' The custom query is appended only when QSon is non-zero, using AND or OR as
                    ' QSAnd says. When no slot produced a condition, it is used alone, whatever
                    ' QSon holds.
                    If strFilterString.Trim.Length > 0 Then
                        If dr("QSon") <> 0 Then
                            If dr("QSAnd") <> 0 Then
                                strFilterString = strFilterString & " AND " & "(" & strQueryString & ")"
                            Else
                                strFilterString = strFilterString & " OR " & "(" & strQueryString & ")"
                            End If
                        End If
                    Else 'If there is no existing filter string, just insert the custom string
                        strFilterString = "(" & strQueryString & ")"
                    End If
            End If
        Catch ex As Exception
            'A condition that cannot be read (e.g. a custom date left empty) is not dropped: the caller shows the error
            Throw
        End Try
        ' The result carries no leading AND, so a caller adds its own joiner.
        gf_FilterString = strFilterString
    End Function


End Module
