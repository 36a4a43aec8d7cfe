' Builds the record-selection text for one of six filter rows on the reports form, from that row's
' field combo, from/to controls and option button. Rows 1 and 2 are date ranges written as Date(y,
' m, d) comparisons. Rows 3 to 6 become text, integer or boolean range tests, depending on the
' field type that gf_GetReportFieldName reports. A fragment is kept only when
' ff_CheckFilterCrystalNET returns True for the report file and field. It gets a leading AND or OR
' only when firstfilled says an earlier row already produced text. An empty result means the row
' adds nothing.
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region " W I N   F O R M   V A R S / D E B U G "
#End Region

    ''' <summary>
    ''' Returns an empty string in three cases: the row is incomplete, the report check fails, or
    ''' FilterNum is outside 1 to 6, where neither Select assigns anything.
    ''' </summary>
    Private Function ff_CheckFilterStringNET(ByRef FilterNum As Short,
                                           ByRef firstfilled As Short, ByRef ReportFile As String) As String

        'Builds Filter String and returns it to Calling Procedure
        '->FilterNum is either 1-6

        Dim ComboVal As String, VType As String
        Dim intBoolean As Short
        Dim tmpintBoolean As Short
        Dim intInteger As Short
        Dim ComboFromVal As String
        Dim ComboToVal As String
        Dim ReportField As String
        Dim dFromDate As String
        Dim dToDate As String
        Dim strSaveFilt As String

        tmpintBoolean = 0
        intInteger = 0
        ff_CheckFilterStringNET = ""
        strSaveFilt = ""
        ' Names of fields whose from/to combos are read through Value rather than Text. The
        ' repeated names in the list do not affect the lookup below.
        Dim BooleanFieldNames() As String = {
"Payment Method",
"Activity Billable",
"Exp Log Billable",
"Exp Log Billed",
"Time Entry Bill Status",
"Time Entry Extra Work",
"Time Entry Bill",
"Time Entry OT",
"Time Entry Posted",
"Time Expense Overtime",
"Time Expense Billable",
"Time Expense is Vendor",
"Time Expense Extra",
"Time Expense Flag 1",
"Time Expense Flag 2",
"Time Expense Flag 3",
"Time Expense Memo Exists",
"Time Expense Reimbursable",
"Expense Paid to Employee",
"Expense is Product",
"Time Expense Approved",
"Time Expense Billable",
"Time Expense Bill Status",
"Time Expense Approved",
"Time Expense Overtime",
"Time Expense is Vendor",
"Time Expense Extra",
"Time Expense Flag 1",
"Time Expense Flag 2",
"Time Expense Flag 3",
"Time Expense Approval Status",
"Time Expense Memo Exists",
"Time Expense Reimbursable",
"Expense Paid to Employee",
"Expense is Product",
"Activity Is Inactive",
"Expense Billable",
"Expense Is Inactive",
"Time Expense Item",
"Exp Log Posted"
}

        ' BinarySearch needs the array sorted with the same default comparer it uses, so this sort
        ' must stay ahead of every lookup. On an unsorted array a listed name could be reported as
        ' missing.
        Array.Sort(BooleanFieldNames)

        Select Case FilterNum
            Case 1
                ComboVal = Trim(cmbField1.Text) & ""
                ComboFromVal = dateFrom1.Value
                ComboToVal = dateTo1.Value
                ' CShort turns True into -1 and False into 0. The later Select on intBoolean maps
                ' -1 to AND and 0 to OR.
                intBoolean = CShort(opt1a.Checked = True)

            Case 2
                ComboVal = Trim(cmbField2.Text) & ""
                ComboFromVal = dateFrom2.Value
                ComboToVal = dateTo2.Value
                intBoolean = CShort(opt2a.Checked = True)

                ' A blank field or bound leaves the function with the empty result assigned at the
                ' start.
                If ComboVal = "" Or ComboFromVal = "" Or ComboToVal = "" Then
                    Exit Function
                End If

            Case 3
                ComboVal = Trim(cmbField3.Text) & ""
                ' A negative result means the name is not in the list, so the combos' visible Text
                ' is used. Listed fields use their Value instead.
                If Array.BinarySearch(BooleanFieldNames, ComboVal) < 0 Then
                    ComboFromVal = Trim(cmbFrom3.Text) & ""
                    ComboToVal = Trim(cmbTo3.Text) & ""
                Else
                    ComboFromVal = Trim(cmbFrom3.Value) & ""
                    ComboToVal = Trim(cmbTo3.Value) & ""
                End If
                intBoolean = CShort(opt3a.Checked = True)

                If ComboVal = "" Or ComboFromVal = "" Or ComboToVal = "" Then
                    Exit Function
                End If
            Case 4
                ComboVal = Trim(cmbField4.Text) & ""
                If Array.BinarySearch(BooleanFieldNames, ComboVal) < 0 Then
                    ComboFromVal = Trim(cmbFrom4.Text) & ""
                    ComboToVal = Trim(cmbTo4.Text) & ""
                Else
                    ComboFromVal = Trim(cmbFrom4.Value) & ""
                    ComboToVal = Trim(cmbTo4.Value) & ""
                End If
                intBoolean = CShort(opt4a.Checked = True)

                If ComboVal = "" Or ComboFromVal = "" Or ComboToVal = "" Then
                    Exit Function
                End If

            Case 5
                ComboVal = Trim(cmbField5.Text) & ""
                If Array.BinarySearch(BooleanFieldNames, ComboVal) < 0 Then
                    ComboFromVal = Trim(cmbFrom5.Text) & ""
                    ComboToVal = Trim(cmbTo5.Text) & ""
                Else
                    ComboFromVal = Trim(cmbFrom5.Value) & ""
                    ComboToVal = Trim(cmbTo5.Value) & ""
                End If
                intBoolean = CShort(opt5a.Checked = True)

                If ComboVal = "" Or ComboFromVal = "" Or ComboToVal = "" Then
                    Exit Function
                End If

            Case 6
                ComboVal = Trim(cmbField6.Text) & ""
                If Array.BinarySearch(BooleanFieldNames, ComboVal) < 0 Then
                    ComboFromVal = Trim(cmbFrom6.Text) & ""
                    ComboToVal = Trim(cmbTo6.Text) & ""
                Else
                    ComboFromVal = Trim(cmbFrom6.Value) & ""
                    ComboToVal = Trim(cmbTo6.Value) & ""
                End If
                intBoolean = CShort(opt6a.Checked = True)

                If ComboVal = "" Or ComboFromVal = "" Or ComboToVal = "" Then
                    Exit Function
                End If

        End Select

        Select Case FilterNum
            Case 1, 2
                'DATE RETURN!!!

                Dim toYear, fromYear As String
                Dim toMonth, fromMonth As String
                Dim toDay, fromDay As String
                ReportField = gf_GetReportFieldName(ComboVal, VType)

                '======================================================================
                'Fix problem with month picker and switches between M/D/YYYY
                'and DD/MM/YYYY

                fromYear = CDate(ComboFromVal).Year
                ' Year, month and day are taken out as numbers, so the formula does not depend on
                ' the order of parts in the date string. CDate parses that string using the
                ' current culture.
                fromMonth = CDate(ComboFromVal).Month
                fromDay = CDate(ComboFromVal).Day

                toYear = CDate(ComboToVal).Year
                toMonth = CDate(ComboToVal).Month
                toDay = CDate(ComboToVal).Day

                'Pass in a formatted Date() string
                strSaveFilt = "("
                ' For field F, with from parts Y1, M1, D1 and to parts Y2, M2, D2, the result is
                ' (F >= Date(Y1, M1, D1) AND F <= Date(Y2, M2, D2)). Both ends of the range are
                ' included.
                strSaveFilt = strSaveFilt & ReportField & " >= Date(" & fromYear & ", " & fromMonth & ", " & fromDay & ") "
                strSaveFilt = strSaveFilt & "AND " & ReportField & " <= Date(" & toYear & ", " & toMonth & ", " & toDay & ")"
                '======================================================================

                strSaveFilt = strSaveFilt & ")"

                ' The check result becomes -1 for True and 0 otherwise. Anything but True clears
                ' the fragment that was just built.
                tmpintBoolean = CShort(ff_CheckFilterCrystalNET(ReportFile, ReportField, ComboVal) = True)

                If tmpintBoolean = -1 Then
                    'Compare with True instead of 1
                    If firstfilled = True And strSaveFilt <> "" Then
                        ' firstfilled is a Short, so it equals True only when it holds -1. Only
                        ' then is the joining word added, chosen by the row's option button.
                        Select Case intBoolean
                            Case -1
                                strSaveFilt = " AND " & strSaveFilt
                            Case 0
                                strSaveFilt = " OR " & strSaveFilt
                        End Select
                    End If
                Else
                    strSaveFilt = ""
                End If  ' crystal filt

            Case 3, 4, 5, 6
                ' VType is cleared before the lookup so no earlier value carries over. Only
                ' "Boolean" and "Integer" change the branch taken; any other type is treated as
                ' text.
                VType = ""
                ReportField = gf_GetReportFieldName(ComboVal, VType)
                If VType = "Boolean" Then
                    tmpintBoolean = -1
                End If
                If VType = "Integer" Then
                    intInteger = -1
                End If
                If tmpintBoolean = 0 Then

                    If intInteger = 0 Then
                        ' When both bounds are exactly N, rows whose field is null also match. The
                        ' result is ((ISNULL(F)) OR (F >= 'N' AND F <= 'N')).
                        If ComboFromVal = "N" And ComboToVal = "N" Then
                            strSaveFilt = "("
                            strSaveFilt = strSaveFilt & "(ISNULL(" & ReportField & ")) OR ("
                            strSaveFilt = strSaveFilt & ReportField & " >= '" & ComboFromVal & "' "
                            strSaveFilt = strSaveFilt & "AND " & ReportField & " <= '" & ComboToVal & "'"
                            strSaveFilt = strSaveFilt & "))"
                        Else
                            strSaveFilt = "("
                            ' Single quotes are doubled so a bound such as it's stays inside its
                            ' quoted literal as 'it''s'.
                            strSaveFilt = strSaveFilt & ReportField & " >= '" & Replace(ComboFromVal, "'", "''") & "' "
                            strSaveFilt = strSaveFilt & "AND " & ReportField & " <= '" & Replace(ComboToVal, "'", "''") & "'"
                            strSaveFilt = strSaveFilt & ")"
                        End If
                    Else
                        ' strSaveFilt is always empty at this point, so the opening parenthesis is
                        ' always added. Integer bounds are written unquoted, so the combo text
                        ' goes into the formula exactly as entered.
                        If strSaveFilt = "" Then
                            strSaveFilt = strSaveFilt & "("
                        End If
                        strSaveFilt = strSaveFilt & ReportField & " >= " & ComboFromVal & " "
                        strSaveFilt = strSaveFilt & "AND " & ReportField & " <= " & ComboToVal & ""
                        strSaveFilt = strSaveFilt & ")"
                    End If
                Else

                    ' Boolean bounds are compared as integers and swapped if reversed. For
                    ' example, from 1 and to 0 give (F >= 0 AND F <= 1). A bound that is not
                    ' numeric makes CInt throw.
                    If CInt(ComboFromVal) <= CInt(ComboToVal) Then
                        dFromDate = ComboFromVal
                        dToDate = ComboToVal
                    Else
                        dFromDate = ComboToVal
                        dToDate = ComboFromVal
                    End If
                    strSaveFilt = "("
                    strSaveFilt = strSaveFilt & ReportField & " >= " & CType(CInt(dFromDate), String)
                    strSaveFilt = strSaveFilt & " AND " & ReportField & " <= " & CType(CInt(dToDate), String) & ")"
                End If
                ' tmpintBoolean is reused here. Its earlier meaning, that the field type is
                ' Boolean, is overwritten by the check result, which decides whether the fragment
                ' survives.
                tmpintBoolean = CShort(ff_CheckFilterCrystalNET(ReportFile, ReportField, ComboVal) = True)
                If tmpintBoolean = -1 Then
                    'Compare with True instead of 1
                    If firstfilled = True And strSaveFilt <> "" Then
                        Select Case intBoolean
                            Case -1
                                strSaveFilt = " AND " & strSaveFilt
                            Case 0
                                strSaveFilt = " OR " & strSaveFilt
                        End Select
                    End If
                Else
                    ' A field that fails the check returns an empty string, so this row adds
                    ' nothing and gets no joining word.
                    strSaveFilt = ""
                End If  'Check for Crystal Fields
        End Select

        ff_CheckFilterStringNET = strSaveFilt
    End Function
End Class
