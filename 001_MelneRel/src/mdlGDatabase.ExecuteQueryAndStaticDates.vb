' Runs SQL text against an OLE DB connection and derives values for callers. gf_ExecuteQuery and
' gf_ExecuteQueryScalar send one text command to the caller's connection. When no connection is
' passed, they first call gp_cnGlobal(True) and then use cnGlobal. gp_AddCurlyBrackets rewrites an
' invoice number so that its first run of digits sits inside curly brackets, then saves the result
' through gf_ExecuteQuery. gp_selStaticDate turns a named period such as "LAST QUARTER" into a
' start date and an end date returned through its ByRef arguments. After their blank-input check,
' both query helpers trap errors and signal failure through their return value instead of raising.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Module mdlGDatabase

    ''' <summary>
    ''' Returns the affected-row count from ExecuteNonQuery. It returns -1 when the text is blank or
    ''' when any later step raises, because the trapped error skips the final assignment.
    ''' </summary>
    Public Function gf_ExecuteQuery(ByVal pString As String, Optional ByRef pCN As OleDbConnection = Nothing) As Integer
        'INPUT     : pString
        'OUTPUT    : gf_ExecuteQuery Success Flag.
        'PURPOSE   : This function is technique to execute the Action queries (but also select queries)
        Dim lFX As String
        Dim cmdExecute As OleDbCommand
        gf_ExecuteQuery = -1

        lFX = pString
        ' A null pString raises here to the caller, because error trapping only starts further
        ' down.
        If lFX.Trim = "" Then
            Exit Function
        End If

        ' From here any error moves on to the next statement, so a failed connection or execute
        ' leaves the -1 set above.
        On Error Resume Next

        ' With no connection passed, gp_cnGlobal(True) is called before cnGlobal is assigned as
        ' the command's connection.
        If pCN Is Nothing Then
            gp_cnGlobal(True)
        End If

        cmdExecute = New OleDbCommand

        With cmdExecute
            If pCN Is Nothing Then
                .Connection = cnGlobal
            Else
                .Connection = pCN
            End If
            .CommandType = CommandType.Text
            ' The timeout is in seconds.
            .CommandTimeout = 90
            .CommandText = lFX
        End With

        gf_ExecuteQuery = cmdExecute.ExecuteNonQuery()

        cmdExecute = Nothing

    End Function

    ''' <summary>
    ''' Returns the first column of the first row as text. Blank input, a DBNull result or any
    ''' trapped error gives an empty string.
    ''' </summary>
    Public Function gf_ExecuteQueryScalar(ByVal pString As String, Optional ByRef pCN As OleDbConnection = Nothing) As String
        'INPUT     : pString
        'OUTPUT    : gf_ExecuteQueryScalar Success Flag.
        'PURPOSE   : This function is designed to execute the Action queries (but also select queries)
        Dim lFX As String
        Dim cmdExecute As OleDbCommand
        Dim lScalar As Object
        gf_ExecuteQueryScalar = ""

        lFX = pString
        If lFX.Trim = "" Then
            Exit Function
        End If

        On Error Resume Next

        If pCN Is Nothing Then
            gp_cnGlobal(True)
        End If

        cmdExecute = New OleDbCommand

        With cmdExecute
            If pCN Is Nothing Then
                .Connection = cnGlobal
            Else
                .Connection = pCN
            End If

            .CommandType = CommandType.Text
            .CommandTimeout = 90
            .CommandText = lFX
        End With

        lScalar = ((cmdExecute.ExecuteScalar))

        ' When the query returns no rows, ExecuteScalar gives Nothing, which is not DBNull.
        ' ToString then raises, and the trapped error leaves the empty string in place.
        If lScalar Is DBNull.Value Then
            gf_ExecuteQueryScalar = ""
        Else
            gf_ExecuteQueryScalar = lScalar.ToString()
        End If

        cmdExecute = Nothing

    End Function

    ''' <summary>
    ''' Wraps the first run of digits in pLastInvNum in curly brackets, dropping leading zeros
    ''' through Val. It stores the result as Miscellaneous.LastInvNum for VersionNum '9.00' and
    ''' returns it. Blank input gives "{1000}".
    ''' </summary>
    Friend Function gp_AddCurlyBrackets(ByVal pLastInvNum As String)
        'INPUT: Last Invoice Number
        'OUTPUT: New Invoice Number
        'PURPOSE: This function will create a new invoice number by first looking
        '         for the first number and then the first non-number character.
        Dim lSQLStmt As String

        Dim rsLastInvNum As DataRow

        'Matching Variables
        Dim LeftSide As String
        Dim rightSide As String
        Dim lRightLeft As String
        Dim lCounter As Short
        Dim lChr As Short
        Dim lTemp As Short
        Dim lStart As Short

        Try

            If Trim(pLastInvNum) = "" Then
                gp_AddCurlyBrackets = "{1000}"
            Else
                lRightLeft = Trim(pLastInvNum)

                ' 9999 means no digit was found; the loop keeps the smallest 1-based InStr
                ' position over the digits 0 to 9.
                lStart = 9999

                'Start by finding the first number...
                For lCounter = 0 To 9
                    lTemp = InStr(1, lRightLeft, CStr(lCounter))
                    If (lTemp < lStart) And (lTemp <> 0) Then lStart = lTemp
                Next

                ' lChr becomes the first position of any printable ASCII character other than a
                ' digit or a space (codes 33-47 and 58-126), or stays 9999.
                lChr = 9999

                'Now start calculating our first non-number character
                For lCounter = 33 To 47
                    lTemp = InStr(1, lRightLeft, Chr(lCounter))
                    If (lTemp < lChr) And (lTemp <> 0) Then lChr = lTemp
                Next
                For lCounter = 58 To 96
                    lTemp = InStr(1, lRightLeft, Chr(lCounter))
                    If (lTemp < lChr) And (lTemp <> 0) Then lChr = lTemp
                Next
                For lCounter = 97 To 126
                    lTemp = InStr(1, lRightLeft, Chr(lCounter))
                    If (lTemp < lChr) And (lTemp <> 0) Then lChr = lTemp
                Next
                If lChr = 9999 Then
                    ' Only digits or spaces are present, so "00123" gives "{123}".
                    pLastInvNum = "{" & Val(pLastInvNum) & "}"
                Else
                    Select Case lStart
                        ' For "123AB", lChr is 4, the suffix is the last 2 characters "AB", and
                        ' the result is "{123}AB".
                        Case 1
                            'This will handle a left side starting value...
                            rightSide = VB.Right(lRightLeft, Len(Trim(pLastInvNum)) - lChr + 1)   'Start putting the new number together...
                            LeftSide = Left(lRightLeft, lChr - 1)
                            LeftSide = CStr(Val(LeftSide))
                            pLastInvNum = "{" & LeftSide & "}" & rightSide
                        Case Else
                            ' With no digit at all, a "0" is appended and treated as the number,
                            ' so "INV" becomes "INV{0}".
                            If lStart = 9999 Then
                                lRightLeft = lRightLeft & "0"
                                pLastInvNum = lRightLeft
                                lStart = Len(lRightLeft)
                            End If
                            lTemp = lStart
                            ' lTemp ends one past the digit run. Mid past the end returns an empty
                            ' string, which fails Like "#" and stops the loop.
                            Do While Mid(lRightLeft, lTemp, 1) Like "#"
                                lTemp = lTemp + 1
                            Loop
                            rightSide = Left(lRightLeft, lStart - 1)
                            LeftSide = VB.Right(lRightLeft, Len(Trim(pLastInvNum)) - lStart + 1) 'Start putting the new number together...
                            LeftSide = CStr(Val(Left(LeftSide, lTemp - lStart)))
                            ' For "AB0123CD", lStart is 3 and lTemp is 7, so the prefix is "AB",
                            ' the digits "0123" become "123", and the result is "AB{123}CD".
                            pLastInvNum = rightSide & "{" & LeftSide & "}" & Mid(lRightLeft, lTemp)
                    End Select
                End If
                pLastInvNum = Trim(pLastInvNum)
                gp_AddCurlyBrackets = pLastInvNum
            End If

            lSQLStmt = String.Empty
            ' Single quotes are doubled so the value can sit inside the SQL string literal. The
            ' return value is already set before this save runs.
            lSQLStmt = "UPDATE Miscellaneous SET LastInvNum = '" & Replace(CStr(gp_AddCurlyBrackets), "'", "''") & "' WHERE VersionNum = '9.00';"
            ' -1 covers both blank text and any error trapped inside gf_ExecuteQuery. It is turned
            ' into an exception here so the failure reaches gp_ExceptionHandler.
            If gf_ExecuteQuery(lSQLStmt) = -1 Then
                Throw New Exception("Unable to save the last invoice number.")
            End If

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        Finally
            rsLastInvNum = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Sets the ByRef start and end dates for a named period, matched after trimming and
    ''' upper-casing. Each branch yields midnight dates: values built from Now are formatted as a
    ''' short date and parsed back, which drops the time of day.
    ''' </summary>
    Public Sub gp_selStaticDate(ByVal Ps_Freq As String, ByRef ld_StaticStartDate As Date, ByRef ld_StaticEndDate As Date)
        'INPUT: A string value indicating how many days past today we are looking at
        'OUTPUT: The Start date and End Date for the use to query across
        'PURPOSE: This function will create a set of dates based on frequency date inputs

        Dim lWeekDay As Integer
        Dim ls_Year As String
        Dim l_Quarter As Short

        ' Blank input falls through to today's date; any other unmatched text reaches Case Else.
        If Ps_Freq = "" Then
            Ps_Freq = "Today's Date"
        End If
        Select Case Trim(UCase(Ps_Freq))
            Case "THIS WEEK TO DATE"
                ' Weekday counts Sunday as 1, so on a Wednesday (4) the start is 3 days back, the
                ' Sunday of this week.
                lWeekDay = VB.Weekday(VB.Now, FirstDayOfWeek.Sunday)
                ld_StaticEndDate = CDate(FormatDateTime(VB.Now, DateFormat.ShortDate))
                ld_StaticStartDate = CDate(FormatDateTime(DateAdd(DateInterval.Day, (0 - lWeekDay) + 1, ld_StaticEndDate), DateFormat.ShortDate))

            Case "THIS MONTH TO DATE"
                ' Stepping back Day-1 days lands on the 1st; for example, the 20th minus 19 days
                ' is the 1st.
                ld_StaticStartDate = DateAdd(DateInterval.Day, (0 - VB.Day(Today)) + 1, Today)
                ld_StaticStartDate = CDate(FormatDateTime(ld_StaticStartDate, DateFormat.ShortDate))
                ld_StaticEndDate = CDate(FormatDateTime(Now, DateFormat.ShortDate))

            Case "THIS QUARTER TO DATE"
                ' l_Quarter is the month's position within its calendar quarter, from 1 to 3. May
                ' gives 2, and June gives 0, which then becomes 3.
                If VB.Month(Today) > 3 Then
                    l_Quarter = VB.Month(Today) Mod 3
                Else
                    l_Quarter = VB.Month(Today)
                End If
                If l_Quarter = 0 Then l_Quarter = 3
                ' For May 20, one month back gives April 20, and the day step then moves it to
                ' April 1.
                ld_StaticStartDate = DateAdd(DateInterval.Month, (0 - l_Quarter) + 1, Today)
                ld_StaticStartDate = DateAdd(DateInterval.Day, (0 - ld_StaticStartDate.Day) + 1, ld_StaticStartDate)
                ld_StaticStartDate = CDate(FormatDateTime(ld_StaticStartDate, DateFormat.ShortDate))
                ld_StaticEndDate = CDate(FormatDateTime(Now, DateFormat.ShortDate))
            Case "THIS YEAR TO DATE"
                ld_StaticStartDate = DateAdd(DateInterval.Day, (0 - Today.DayOfYear) + 1, Today)
                ld_StaticStartDate = CDate(FormatDateTime(ld_StaticStartDate, DateFormat.ShortDate))
                ld_StaticEndDate = CDate(FormatDateTime(Now, DateFormat.ShortDate))

            Case "LAST WEEK"
                lWeekDay = VB.Weekday(VB.Now, FirstDayOfWeek.Sunday)
                ' The end is the Saturday before this week's Sunday. On a Wednesday (4) that is 4
                ' days back, and the start 6 days earlier is a Sunday.
                ld_StaticEndDate = CDate(FormatDateTime(DateAdd(DateInterval.Day, -lWeekDay, Today), DateFormat.ShortDate))
                ld_StaticStartDate = CDate(FormatDateTime(DateAdd(DateInterval.Day, -6, ld_StaticEndDate), DateFormat.ShortDate))

            Case "LAST MONTH"
                ld_StaticStartDate = DateAdd(DateInterval.Day, (0 - VB.Day(Today)) + 1, Today)
                ' This is the first of this month less one month; adding a month and subtracting a
                ' day then gives that month's last day.
                ld_StaticStartDate = DateAdd(DateInterval.Month, -1, ld_StaticStartDate)
                ld_StaticEndDate = DateAdd(DateInterval.Month, 1, ld_StaticStartDate)
                ld_StaticEndDate = DateAdd(DateInterval.Day, -1, ld_StaticEndDate)
                ld_StaticStartDate = CDate(FormatDateTime(ld_StaticStartDate, DateFormat.ShortDate))
            Case "LAST QUARTER"
                ' The quarter is found from the date three months back. On February 10 that is
                ' November 10, which is position 2, so the start is October 1 and the end is
                ' December 31.
                ld_StaticStartDate = DateAdd(DateInterval.Month, -3, Today)
                If ld_StaticStartDate.Month > 3 Then
                    l_Quarter = ld_StaticStartDate.Month Mod 3
                Else
                    l_Quarter = ld_StaticStartDate.Month
                End If
                If l_Quarter = 0 Then l_Quarter = 3
                ld_StaticStartDate = DateAdd(DateInterval.Month, (0 - l_Quarter) + 1, ld_StaticStartDate)
                ld_StaticStartDate = DateAdd(DateInterval.Day, (0 - ld_StaticStartDate.Day) + 1, ld_StaticStartDate)
                ld_StaticStartDate = CDate(FormatDateTime(ld_StaticStartDate, DateFormat.ShortDate))
                ld_StaticEndDate = DateAdd(DateInterval.Quarter, 1, ld_StaticStartDate)
                ld_StaticEndDate = DateAdd(DateInterval.Day, -1, ld_StaticEndDate)
            Case "LAST YEAR"
                ld_StaticStartDate = DateAdd(DateInterval.Year, -1, Today)
                ls_Year = ld_StaticStartDate.Year
                ' The first and last days of the prior year are parsed from text by CDate under
                ' the current culture.
                ld_StaticStartDate = CDate("1/1/" & ls_Year)
                ld_StaticStartDate = CDate(FormatDateTime(ld_StaticStartDate, DateFormat.ShortDate))
                ld_StaticEndDate = CDate("December 31 " & ls_Year)
                ld_StaticEndDate = CDate(FormatDateTime(ld_StaticEndDate, DateFormat.ShortDate))

            Case "TODAY'S DATE"
                ld_StaticStartDate = CDate(FormatDateTime(Now, DateFormat.ShortDate))
                ld_StaticEndDate = CDate(FormatDateTime(Now, DateFormat.ShortDate))
            Case Else
                ' Any unrecognised period gets this fixed wide range instead of raising.
                ld_StaticStartDate = CDate("01/01/1990")
                ld_StaticEndDate = CDate("01/01/2099")
        End Select

    End Sub

End Module
