''' <summary>
''' Module-wide state and helper routines for a Windows Forms time and billing client that reads its
''' data over OleDb through the shared cnGlobal connection, with gs_DataProvider choosing between
''' Jet and SQL syntax. Text-box helpers screen key presses, format currency and splice field codes
''' in at the caret, while the two time converters turn 'h:mm' and decimal-hour strings into each
''' other. WriteToEventLogFile caches the log folder in gs_NetLogPath on first use and switches
''' gb_LogEvents off when the configured folder is missing. gp_SplitTE reads an employee's daily,
''' weekly and comp-time limits, sums the hours already logged in each matching period and reports
''' how many of the current hours overflow and which overtime or comp flags apply; gp_SplitTimeEntry
''' adds a copied time-entry row carrying such split hours. gp_ControlHourTextString reuses
''' gp_ControlHoursUnits to turn an assigned-hours limit into a one-line summary.
''' </summary>
Module mdlDrabevia
#Region "Declarations"
    Public gs_EmailAddress As String = ""
    ''' <summary>
    ''' Folder for the monthly log file, blank until WriteToEventLogFile first reads it from the
    ''' MISC/LOGDIR_LOCATION setting; once it holds a non-blank value, that cached value is reused
    ''' and the setting is not read again.
    ''' </summary>
    Public gs_NetLogPath As String = ""
    ''' <summary>
    ''' Starts at LIGHT_BLUE; nothing in this module changes it.
    ''' </summary>
    Public g_CurrentTheme As BillQuickTheme = BillQuickTheme.LIGHT_BLUE
    Public gs_DefaultSelectedReport As String = ""
    ''' <summary>
    ''' These four activity IDs are the ones gp_SplitTE leaves out of its daily, weekly and comp
    ''' sums when blnIgnoreOTRates is True; they are public fields rather than constants, so
    ''' changing them at run time changes which entries those sums skip.
    ''' </summary>
    Public gs_DefaultGENVAC As String = "GEN:VAC"
    Public gs_DefaultGENSICK As String = "GEN:SICK"
    Public gs_DefaultGENHOL As String = "GEN:HOL"
    Public gs_DefaultGENCOMP As String = "GEN:COMP"
    ''' <summary>
    ''' Both hold whatever the two queries in gp_GetEmployeeVendorUserCount return, and they stay 0
    ''' until that routine runs.
    ''' </summary>
    Public gl_EmpUser As Long
    Public gl_VendUser As Long
    ''' <summary>
    ''' No routine in this module assigns or reads these three form references.
    ''' </summary>
    Public fCurMulti As frmCurrencyMultiplier
    Public fLogView As frmLogViewer
    Public fRetBilling As frmRetainerBilling
    ''' <summary>
    ''' Nothing in this module reads or writes this string or the two declared after it.
    ''' </summary>
    Public gs_ProjectSelectedForRI As String
    Public gs_RetainerInvoiceDefault As String
    Public gstrCallerFormName As String
    ''' <summary>
    ''' The explicit values keep each theme's number fixed even if the members are reordered.
    ''' </summary>
    Public Enum BillQuickTheme
        LIGHT_BLUE = 0
        GOLDEN = 1
        CUSTOM = 2
    End Enum
#End Region
    ''' <summary>
    ''' To restrict the input of a text box based on pattern
    ''' </summary>
    ''' <returns>True if the entered character is a restricted one, otherwise False</returns>
    Public Function gf_ValidateCharactersEntered(ByVal e As KeyPressEventArgs) As Boolean
        ' Returns True for a key that should be refused: any punctuation in the regex character
        ' class, or a double quote or either square bracket. The brackets are tested separately
        ' because an unescaped ] inside the class would close it early. Letters, digits, space,
        ' period, hyphen, underscore, slash and backslash all return False.
        Dim sKeyChar As String = e.KeyChar.ToString
        Dim rgxValidCharacters As New System.Text.RegularExpressions.Regex("[!@#$%&*()+=|<'>?:,;{~`}^]")
        If rgxValidCharacters.Match(sKeyChar).Success Then
            Return True
        Else
            If e.KeyChar = """"c Or e.KeyChar = "["c Or e.KeyChar = "]"c Then
                Return True
            Else
                Return False
            End If
        End If
    End Function


    ''' <summary>
    ''' Delegates the check to IsValidEmail.emailAddress and, on a False result, shows an
    ''' information box itself before returning False, so a caller need not add its own message for
    ''' the same failure.
    ''' </summary>
    Public Function gf_IsEmailAddressCorrect(ByVal strEmailString As String) As Boolean
        ' USE 'IsValidEmail' CLASS
        Dim pChkEmail As New IsValidEmail, blnRetVal As Boolean = False
        blnRetVal = pChkEmail.emailAddress(strEmailString)
        If blnRetVal = True Then
            Return True
        Else
            MessageBox.Show("The E-mail address you entered seems incorrect !", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
    End Function

    'Obtains user count for subconsultants and employees
    Public Sub gp_GetEmployeeVendorUserCount()

        ' Both queries require BQUser = -1; IsSub = -1 selects the rows whose result is stored in
        ' gl_VendUser, and IsSub = 0 selects those stored in gl_EmpUser, each as the single value
        ' MySQLExecuteScalar returns.
        gl_VendUser = MySQLExecuteScalar("SELECT EmployeeID FROM Employee WHERE Employee.BQUser = -1 AND IsSub = -1;")
        gl_EmpUser = MySQLExecuteScalar("SELECT EmployeeID FROM Employee WHERE Employee.BQUser = -1 AND IsSub = 0;")

    End Sub

    'Writes events to a log and filename of log is dynamic with a time stamp
    Public Sub WriteToEventLogFile(ByVal OutStream As String)
        ' Appends one line per call to a log file named after the database and the month. It
        ' returns at once while gb_LogEvents is False, and this routine sets that flag to False
        ' itself when the configured folder is missing, so after that message later calls write
        ' nothing.
        If gb_LogEvents = False Then Exit Sub
        Dim mySr As System.IO.StreamWriter
        Dim objException As Exception
        Dim fName As String
        Dim foldname As String
        Dim strMessage As String

        ' The setting is read only while no folder is cached. A blank setting leaves the cache
        ' empty, so it is read again on the next call.
        If gs_NetLogPath.Trim = "" Then
            Dim secCode As String = "MISC"
            Dim seckey As String = "LOGDIR_LOCATION"

            gs_NetLogPath = gf_GetSettings(secCode, seckey) & ""
            If gs_NetLogPath <> "" Then
                ' Only a non-blank path that does not exist is treated as an error; a blank
                ' setting falls through to the provider default below.
                If Not System.IO.Directory.Exists(gs_NetLogPath) Then
                    strMessage = "BillQuick is unable to write to the log file because the log file location" & vbCrLf
                    strMessage = strMessage & "specified in Global settings does not exist. Please correct the log file location" & vbCrLf
                    strMessage = strMessage & "in the Global settings screen. The current location specified is:" & vbCrLf & vbCrLf
                    strMessage = strMessage & gs_NetLogPath & vbCrLf
                    MsgBox(strMessage, MsgBoxStyle.Information, "Problem with Log File Location")
                    gb_LogEvents = False 'Disable the logging
                    Exit Sub
                End If
            End If
        End If


        foldname = gs_NetLogPath & ""


        ' With no folder configured, the Jet provider logs beside its database in gs_directory;
        ' any other provider writes nothing.
        If foldname.Trim = "" Then  'No network log location specified
            If gs_DataProvider.ToUpper = "JET" Then
                foldname = gs_directory ' for JET provider use the database folder
            Else
                Exit Sub 'Do not make a log entry
            End If
        End If

        ' The log name starts with the Jet database's file name, taken by Dir from gs_DBDir, or
        ' with gs_InitialCatalog for other providers, so each database gets its own log.
        If gs_DataProvider.ToUpper = "JET" Then 'built making logical log file names for JET files.
            fName = Dir(gs_DBDir) 'Save the file name 
        Else
            fName = gs_InitialCatalog
        End If

        ' The month is not zero-padded. For a catalog Main, month 3 of year YYYY gives a name
        ' ending _3YYYY.txt and month 11 gives _11YYYY.txt, so each file covers one calendar
        ' month.
        fName = fName & "_Log_BQ2008_" & Month(Today) & Year(Today) & ".txt"


        Try
            ' The writer opens in append mode, creating the file if it is absent, so repeated
            ' calls within a month add lines to the same file.
            mySr = New System.IO.StreamWriter(foldname & "\" & fName, True, System.Text.Encoding.Default)
            ' The timestamp and the message are each followed by a '~', Chr(246), '~' marker,
            ' which separates the two fields and ends the line.
            mySr.WriteLine(Date.Now & "~" & Chr(246) & "~" & OutStream & "~" & Chr(246) & "~")

        Catch objException

        Finally
            ' If the constructor failed, mySr is still Nothing and Close throws; this inner Try
            ' swallows that, so a failure to open, write or close never reaches the caller.
            Try
                mySr.Close()
            Catch objException
            End Try
        End Try
    End Sub

    'To validate entry by user in currency type text boxes and format controls
    Public Sub gp_ValidationOfCurrencyValue(ByRef numValue As TextBox)
        ' Non-numeric input becomes zero, numeric input is formatted and capped, and a final
        ' FormatCurrency applies the DecimalPlaces count. Any exception is swallowed, and the box
        ' keeps whatever text was last assigned.
        Try
            ' Under a US culture, 'abc' becomes $0.00 and '1234.5' becomes $1,234.50 before the
            ' final reformat.
            If IsNumeric(Trim(numValue.Text)) <> True Then
                numValue.Text = Format(0, "Currency")
            Else
                numValue.Text = Format(numValue.Text, "Currency")
                ' CDbl reads back the currency-formatted text, so the cap is applied to the
                ' formatted amount; anything above 999,999,999,999.99 is reset to zero after the
                ' message.
                If CDbl(numValue.Text) > 999999999999.99R Then
                    MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    numValue.Text = Format(0, "Currency")
                End If
            End If
            ' Reformats with DecimalPlaces digits, so the shown precision follows that setting
            ' rather than the culture's currency digits.
            numValue.Text = FormatCurrency(numValue.Text, DecimalPlaces)
        Catch ex As Exception
        End Try
    End Sub
    'To display correct defined help
    Public Sub gp_ShowHelp(ByVal HelpIndex As Short, ByRef pForm As Form)
        ' Opens gsHelpFilePath at the topic whose id is HelpIndex, with pForm as the parent; any
        ' failure goes to gp_ErrHandler with the error number, its text and this routine's name.
        On Error GoTo ErrHandler
        Help.ShowHelp(pForm, gsHelpFilePath, HelpNavigator.TopicId, HelpIndex)
        Exit Sub
ErrHandler:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "gp_ShowHelp()", False, True)
    End Sub
    'Depending on user selection insertrs appropriate field names to the given text box
    Public Sub fp_InsertCode(ByRef pcmbBox As ComboBox, ByRef ptxtBox As TextBox, Optional ByVal FormName As String = "")
        ' Turns the caption chosen in pcmbBox into a placeholder code and inserts it into ptxtBox
        ' at the caret. The Case values are built at run time from the customizable labels, so a
        ' caption matches only when it equals the current label plus the suffix at the moment of
        ' the call.
        Dim SelStart As Short
        Dim strCode As String
        strCode = pcmbBox.Text


        ' Cases are tried from top to bottom, so if two labels produce the same caption the
        ' earlier case wins. Client ID and project code switch to square brackets when any
        ' FormName is passed, project phase always uses square brackets, and every other code uses
        ' braces.
        Select Case strCode

            Case gs_Client_CusLabels(0) + " ID"
                If FormName <> "" Then
                    strCode = "[CLIENTID]"
                Else
                    strCode = "{CLIENTID}"
                End If

            Case gs_Client_CusLabels(0) + " Name"
                strCode = "{CLIENTNAME}"

            Case gs_Client_CusLabels(0) + " Company"
                strCode = "{CLIENTCOMPANY}"

            Case gs_Project_CusLabels(0) + " ID"
                strCode = "{PROJECTID}"

            Case gs_Project_CusLabels(0) + " Name"
                strCode = "{PROJECTNAME}"

            Case gs_Project_CusLabels(0) + " Manager"
                strCode = "{PROJECTMANAGER}"

            Case gs_Project_CusLabels(0) + " " + gs_Project_CusLabels(14) 'Project Code
                If FormName <> "" Then
                    strCode = "[PROJECTCODE]"
                Else
                    strCode = "{PROJECTCODE}"
                End If

            Case gs_Project_CusLabels(0) + " " + gs_Project_CusLabels(15) 'Project Phase
                strCode = "[PROJECTPHASE]"

            Case Else
                ' A caption with no matching case leaves the text box untouched and does not move
                ' the focus.
                Exit Sub
        End Select


        Try

            ' There are three placements. A box that is empty or holds only spaces is replaced by
            ' the code, a caret at 0 prepends it, and any other caret position splices it in.
            ' SelStart stays 0 in the first two cases, so the caret lands just after the code.
            If ptxtBox.Text.Trim <> "" Then
                If ptxtBox.SelectionStart > 0 Then
                    SelStart = ptxtBox.SelectionStart
                    ' Example: with the text 'Dear ,' and the caret at 5, the client Name caption
                    ' gives 'Dear {CLIENTNAME},' and the caret then moves to 5 + 12 = 17.
                    ptxtBox.Text = ptxtBox.Text.Substring(0, SelStart) & strCode & ptxtBox.Text.Substring(SelStart)
                Else
                    ptxtBox.Text = strCode & ptxtBox.Text
                End If
            Else
                ptxtBox.Text = strCode
            End If

        Catch ex As Exception
            ' On any failure the code is simply appended to the end of the text.
            ptxtBox.Text += strCode
        End Try
        ptxtBox.SelectionStart = SelStart + strCode.Length
        ptxtBox.Focus()
    End Sub


    ''' <summary>
    ''' Returns True, after telling the user, when an Employee row already has exactly this ID; any
    ''' non-empty scalar from gf_ExecuteQueryScalar counts as a match. Single quotes are doubled, so
    ''' an ID such as A'1 still forms a valid literal.
    ''' </summary>
    Public Function lp_ValidateEmployeeVendorDuplicates(ByVal strFindString As String) As Boolean
        Dim TempSql As String
        TempSql = "SELECT EmployeeID FROM Employee WHERE EmployeeID = '" & Replace(strFindString, "'", "''") & "';"
        If gf_ExecuteQueryScalar(TempSql) <> "" Then
            MsgBox("The ID you assigned already exists.", MsgBoxStyle.Information, "Message")
            Return True
        Else
            Return False
        End If
    End Function


    'convert TIME (hour and minutes) into DECIMAL (hour and parts of hours i.e 0.25, .5, .75). This operations will be done with hours and minutes in PROJECT DESIGN
    Public Function gf_ConvertTimeInToDecimal(ByVal strHours As String, Optional ByVal pDecimalPlaces As Short = 2) As Decimal
        ' Turns an 'h:mm' string into decimal hours, scaling the minutes by 10^pDecimalPlaces.
        ' With the default 2 places and '.' as DecimalSeperator, '7:15' gives 7.25, '7:30' gives
        ' 7.5, '7:03' gives 7.05 and '7:' gives 7. An empty string skips the block and reaches
        ' Return Nothing, which is 0 for a Decimal.
        Dim lngMinutes As Long
        Dim strLocalTime As String, strRet As String, strAddedPart As String
        ' Appending '00' guarantees two digits after the colon for the Substring below, so '7:'
        ' reads as 7:00, while a single digit is read as tens and '7:5' is treated as 7:50.
        If strHours.Contains(":") Then strHours = strHours & "00"

        Try
            ' After the padding this test fails only for an empty string.
            If strHours.Length - strHours.IndexOf(":") > 1 Then
                'Find calculated decimal part for minutes where minutes are considered complete one hour i.e. 60 minutes
                lngMinutes = (CDbl(strHours.Substring(strHours.IndexOf(":") + 1, 2)) / 60 * 10 ^ pDecimalPlaces)
                ' The scaled minutes are held in a Long, so the fraction is rounded: 7 minutes is
                ' 11.67 hundredths and becomes 12, giving 7.12.
                strLocalTime = CStr(lngMinutes)
                ' Padding keeps small values in the right place, so 3 minutes reads as .05 and not
                ' .5.
                If strLocalTime.Trim.Length < pDecimalPlaces Then strLocalTime = strLocalTime.PadLeft(pDecimalPlaces, "0")
                ' Sixty or more minutes scale past 99, and the leading digit is carried into the
                ' hours. With 2 places, '7:75' gives 125, the text becomes '7.25', and the
                ' late-bound += adds 1, returning 8.25.
                If CDbl(strLocalTime) > 10 ^ pDecimalPlaces - 1 Then
                    strAddedPart = strLocalTime.Substring(0, 1)
                    strLocalTime = strLocalTime.Substring(1)
                    strLocalTime = strHours.Substring(0, strHours.IndexOf(":")) & DecimalSeperator & strLocalTime
                    strLocalTime += Int(strAddedPart) 'Handle overflow of minutes and make them part of hour
                Else
                    strLocalTime = strHours.Substring(0, strHours.IndexOf(":")) & DecimalSeperator & strLocalTime
                End If

                If strLocalTime.Contains(":") Then strLocalTime = strLocalTime.Substring(0, strLocalTime.IndexOf(":")) 'handle hour only entry
                Return CDec(strLocalTime)
            End If
        Catch ex As Exception
            Return 0
        Finally
        End Try
        Return Nothing
    End Function

    'convert DECIMAL (hour and parts of hours i.e. 0.25, .5, .75) into TIME (hour and minutes). This operations will be done with hours and minutes in PROJECT DESIGN
    Public Function gf_ConvertDecimalInToTime(ByVal strDecimal As String) As String
        Dim lngMinutes As Double
        Dim strLocalTime As String, strRet As String, strAddedPart As String
        ' The appended zeros make a one-digit fraction usable: '7.1' becomes '7.100', which is
        ' read as 10 hundredths, so 6 minutes and '7:06'.
        If strDecimal.Contains(DecimalSeperator) Then strDecimal = strDecimal & "00"

        Try
            If strDecimal.Length - strDecimal.IndexOf(DecimalSeperator) > 1 Then
                'Find calculated decimal part for minutes where minutes are considered complete one hour i.e. 60 minutes
                lngMinutes = (CDbl(strDecimal.Substring(strDecimal.IndexOf(DecimalSeperator) + 1, 2)) / 100 * 60)
                strLocalTime = CStr(lngMinutes)
                If strLocalTime.Trim.Length = 1 Then strLocalTime = "0" & strLocalTime
                If CDbl(strLocalTime) > 99 Then
                    strAddedPart = strLocalTime.Substring(0, 1)
                    strLocalTime = strLocalTime.Substring(1)
                    strLocalTime = Math.Round(CDbl(strLocalTime), 0).ToString
                    If strLocalTime.Length <= 1 Then strLocalTime = "0" & strLocalTime
                    strLocalTime = strDecimal.Substring(0, strDecimal.IndexOf(DecimalSeperator)) & ":" & strLocalTime
                    strLocalTime += Int(strAddedPart) 'Handle overflow of minutes and make them part of hour
                Else
                    ' Math.Round uses banker's rounding on exact halves, and a single-digit minute
                    ' is then padded to two digits.
                    strLocalTime = Math.Round(CDbl(strLocalTime), 0).ToString
                    If strLocalTime.Length <= 1 Then strLocalTime = "0" & strLocalTime
                    strLocalTime = strDecimal.Substring(0, strDecimal.IndexOf(DecimalSeperator)) & ":" & strLocalTime
                End If

                If strLocalTime.Contains(DecimalSeperator) Then strLocalTime = strLocalTime.Substring(0, strLocalTime.IndexOf(DecimalSeperator)) 'handle hour only entry
                Return strLocalTime
            End If
        Catch ex As Exception
            Return Nothing
        Finally
        End Try
        Return Nothing
    End Function

    'To retrieve the registry setting for default week beginning day
    Public Function fg_GetDefaultWeekBeginDay() As String
        ' Maps the WEEK/WEEKBEGINDAY setting to a day number counted from Sunday = 1. This is the
        ' same numbering that Weekday uses with FirstDayOfWeek.Sunday and that the FirstDayOfWeek
        ' enum uses, which is how gp_SplitTE compares and casts it. A blank setting counts as
        ' MONDAY and gives '2'. Names must match exactly in upper case; otherwise nothing is
        ' assigned and Nothing is returned.
        Dim DayNumber As String
        Dim secCode As String
        Dim seckey As String
        Dim strValue As String
        secCode = "WEEK"
        seckey = "WEEKBEGINDAY"
        strValue = gf_GetSettings(secCode, seckey) & ""

        If Trim(strValue).Length = 0 Then
            strValue = "MONDAY"
        End If

        Select Case Trim(strValue)
            Case "SUNDAY"
                DayNumber = "1"
            Case "MONDAY"
                DayNumber = "2"
            Case "TUESDAY"
                DayNumber = "3"
            Case "WEDNESDAY"
                DayNumber = "4"
            Case "THURSDAY"
                DayNumber = "5"
            Case "FRIDAY"
                DayNumber = "6"
            Case "SATURDAY"
                DayNumber = "7"

        End Select
        Return DayNumber

    End Function

    'Checks to see if tax is exempted for this project
    Public Function gf_IsProjectTaxExempted(ByVal strProjectID As String) As Boolean
        ' A NoTax value of 0 means the project is taxed, and any other value counts as exempt. If
        ' the query or the comparison throws, the Catch lets the function end with its default of
        ' False.
        Dim strcheckNoTax As String
        Try
            strcheckNoTax = "SELECT NoTax FROM Project WHERE ProjectID='" & Replace(strProjectID.Trim, "'", "''") & "';"

            If gf_ExecuteQueryScalar(strcheckNoTax) = 0 Then
                Return False 'Not tax exempted
            Else
                Return True 'Tax exempted
            End If
        Catch ex As Exception
        End Try
    End Function

    'Hours/Units control and Expense control
    Public Sub gp_ControlHoursUnits(ByVal strProjectID As String, ByVal strEmpVendID As String, ByVal strID As String, ByVal IsActivity As Integer, _
    ByRef HoursUnitsAlreadyLogged As Double, ByRef ControlHoursUnits As Double, ByRef ControlHoursUnitsPresent As Boolean, _
    ByVal strTEELID As String)
        ' Looks up the assigned limit for one project, employee and activity or expense. When that
        ' limit is not DBNull, it also sums what is already logged against it and returns both
        ' through the ByRef arguments. IsActivity must be 0 for activities or -1 for expenses; it
        ' is matched against the IsExpense column and also chooses which log table is summed. When
        ' the limit is DBNull, only ControlHoursUnitsPresent is changed.
        Dim sSql As String
        Dim cmdGlobalSql As OleDb.OleDbCommand
        Try
            sSql = "SELECT Units FROM EmployeeProjectData WHERE (IsExpense=" & IsActivity & " AND ProjectID='" & _
            Replace(strProjectID.Trim, "'", "''") & "' AND EmployeeID='" & _
            Replace(strEmpVendID.Trim, "'", "''") & "' AND ID='" & Replace(strID.Trim, "'", "''") & "');"
            cmdGlobalSql = New OleDb.OleDbCommand(sSql, cnGlobal)

            If IsDBNull(cmdGlobalSql.ExecuteScalar) = False Then 'If control Hours/Units is set then this query should return a value other than NULL
                ControlHoursUnitsPresent = True
                ControlHoursUnits = CDbl(cmdGlobalSql.ExecuteScalar)
                If IsActivity = 0 Then
                    ' Sums earlier time entries for the same project, employee and activity. When
                    ' strTEELID is given, the entry with that id, written inside braces, is left
                    ' out so it does not count toward its own total.
                    sSql = "SELECT SUM(TimeEntry.aHours) FROM TimeEntry WHERE (ProjectID='" & Replace(strProjectID.Trim, "'", "''") & _
                    "' AND EmployeeID='" & Replace(strEmpVendID.Trim, "'", "''") & "' AND ActivityID='" & Replace(strID.Trim, "'", "''") & "'" & If(strTEELID.Trim.Length > 0, " AND TEID <> '{" & Replace(strTEELID.Trim, "'", "''") & "}'", "") & ");"
                ElseIf IsActivity = -1 Then
                    sSql = "SELECT SUM(ExpenseLog.ELUnits) FROM ExpenseLog WHERE (ProjectID='" & Replace(strProjectID.Trim, "'", "''") & _
                    "' AND EmployeeID='" & Replace(strEmpVendID.Trim, "'", "''") & "' AND ExpID='" & Replace(strID.Trim, "'", "''") & "'" & If(strTEELID.Trim.Length > 0, " AND ELID <> '{" & Replace(strTEELID.Trim, "'", "''") & "}'", "") & ");"
                End If

                cmdGlobalSql = New OleDb.OleDbCommand(sSql, cnGlobal)

                ' A null SUM means nothing has been logged yet, and it is reported as 0.
                If IsDBNull(cmdGlobalSql.ExecuteScalar) = False Then
                    HoursUnitsAlreadyLogged = CDbl(cmdGlobalSql.ExecuteScalar)
                Else
                    HoursUnitsAlreadyLogged = 0
                End If
            Else
                ControlHoursUnitsPresent = False
            End If
        Catch ex As Exception
            ' On any database error the user sees the message, and the ByRef outputs keep whatever
            ' was set before the failure.
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
        End Try

    End Sub

    'assigns appropriate value to predefined time slots in all TimeEntry frame
    Public Function gf_TimeSlotValue(ByVal TTime As String) As Integer
        ' Converts a clock time such as '2:40:00 PM' into minutes after midnight, snapped to the
        ' nearest slot of the configured increment. Under On Error Resume Next a failing statement
        ' is just skipped, so an input without a third colon-separated part keeps i at 1 and is
        ' read as PM. A time that matches no slot returns 0.
        On Error Resume Next
        Dim i As Integer = 1, HourPart As Integer, MinutesPart As Integer, RetPosition As Integer, TimeSplitparts As Array
        Dim SRetVal As Integer, sDeflValue As String, iIncrValue As Integer, TotalMinute As Integer, sMaxIncr As String

        'Split time param depending on the location of colon(:)
        TimeSplitparts = TTime.Split(CChar(":"))
        'Locate AM/PM
        If TimeSplitparts(2).ToString.Contains("AM") Then i = 0
        'Location of hour and minutes in TTime
        HourPart = TimeSplitparts(0)
        ' The hour and minute parts convert implicitly from the split strings; the third part
        ' matters only for its AM suffix.
        MinutesPart = TimeSplitparts(1)

        TotalMinute = 0

        'gets the interval value from registry
        sDeflValue = "15"
        ' The slot size comes from the timecard setting. A value of '0' or a blank value falls
        ' back to 15 minutes, as does any parsed value below 1.
        sDeflValue = gf_GetSettings(FORMTIMECARD, SSTIMEINCR)
        sMaxIncr = If(sDeflValue = "0" Or Trim(sDeflValue) = "", "15", sDeflValue)

        iIncrValue = sMaxIncr
        If iIncrValue < 1 Then iIncrValue = 15 '1 minute at least


        ' Walks the day in clock order: 12 AM, then 1 AM to 11 AM, then 12 PM, then 1 PM to 11 PM.
        ' Each slot adds one increment to TotalMinute, so TotalMinute is the slot's start in
        ' minutes after midnight when the increment divides 60 evenly.
        For AmPm = 0 To 1
            'Accounts for AM's from 12:00AM until show-up time or PM's from 12:00PM until sign-off time.
            For CmpHour = 12 To 12
                For CmpMinute = 0 To 59 Step iIncrValue
                    If AmPm = 0 Then
                        If HourPart = CmpHour And i = AmPm Then
                            ' The upper bound is inclusive, so a minute on a slot boundary matches
                            ' the earlier slot and rounds up to the same value the later slot
                            ' would give.
                            If MinutesPart >= CmpMinute And MinutesPart <= CmpMinute + iIncrValue Then
                                ' Rounds up from the slot midpoint. Example with 15-minute slots:
                                ' '2:40:00 PM' reaches the 2:30 PM slot with TotalMinute 870, and
                                ' 40 is at least (30+45)/2 = 37.5, so 885 is returned.
                                If MinutesPart >= (CmpMinute + (CmpMinute + iIncrValue)) / 2 Then 'round up
                                    SRetVal = TotalMinute + iIncrValue
                                Else
                                    SRetVal = TotalMinute
                                End If
                                Return SRetVal
                            End If
                        End If
                        TotalMinute += iIncrValue
                    Else
                        If HourPart = CmpHour And i = AmPm Then
                            If MinutesPart >= CmpMinute And MinutesPart <= CmpMinute + iIncrValue Then
                                If MinutesPart >= (CmpMinute + (CmpMinute + iIncrValue)) / 2 Then 'round up
                                    SRetVal = TotalMinute + iIncrValue
                                Else
                                    SRetVal = TotalMinute
                                End If
                                Return SRetVal
                            End If
                        End If
                        TotalMinute += iIncrValue
                    End If
                Next
            Next
            'Accounts for 1AM until 11AM or 1PM until 11PM
            For CmpHour = 1 To 11
                ' Hours 1 to 11 follow the 12 o'clock loop because 12 AM and 12 PM each begin
                ' their half of the day.
                For CmpMinute = 0 To 59 Step iIncrValue
                    If AmPm = 0 Then
                        If HourPart = CmpHour And i = AmPm Then
                            If MinutesPart >= CmpMinute And MinutesPart <= CmpMinute + iIncrValue Then
                                If MinutesPart >= (CmpMinute + (CmpMinute + iIncrValue)) / 2 Then 'round up
                                    SRetVal = TotalMinute + iIncrValue
                                Else
                                    SRetVal = TotalMinute
                                End If
                                Return SRetVal
                            End If
                        End If
                        TotalMinute += iIncrValue
                    Else
                        If HourPart = CmpHour And i = AmPm Then
                            If MinutesPart >= CmpMinute And MinutesPart <= CmpMinute + iIncrValue Then
                                If MinutesPart >= (CmpMinute + (CmpMinute + iIncrValue)) / 2 Then 'round up
                                    SRetVal = TotalMinute + iIncrValue
                                Else
                                    SRetVal = TotalMinute
                                End If
                                Return SRetVal
                            End If
                        End If
                        TotalMinute += iIncrValue
                    End If
                Next
            Next
        Next

    End Function


    'creates activity on fly
    Public Function gf_CreateActivityOnFly() As String
        ' Makes sure an Activity row with ID GEN:MISC exists, inserting a billable, active
        ' 'General' row when it does not, and returns that ID. If the insert throws, the empty
        ' string from the lookup is returned; if the lookup itself throws, Nothing is returned.
        Dim strActId As String
        Dim strSqlQuery As String
        Try
            strSqlQuery = "SELECT ActivityID FROM Activity WHERE ActivityID = 'GEN:MISC';"

            ' Appending "" turns a Nothing or DBNull lookup result into an empty string, which is
            ' what the length test looks for.
            strActId = gf_ExecuteQueryScalar(strSqlQuery) & ""
            If strActId.Trim.Length = 0 Then

                ' The LastUpdated literal follows the provider: SQL gets a quoted 'yyyyMMdd
                ' HH:mm:ss' string and Jet gets a #MM/dd/yyyy HH:mm:ss# date. Both are built with
                ' the invariant culture, so the local date format does not change them.
                If gs_DataProvider.ToUpper = "SQL" Then
                    strSqlQuery = "INSERT INTO Activity(ActivityID,ActivityCode,ActivitySub,ActivityBillable,IsInActive,ActivityDescription,LastUpdated) " & _
                    "VALUES('GEN:MISC','GEN','MISC',-1,0,'General','" & Now.ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "');"
                Else
                    strSqlQuery = "INSERT INTO Activity(ActivityID,ActivityCode,ActivitySub,ActivityBillable,IsInActive,ActivityDescription,LastUpdated) " & _
                    "VALUES('GEN:MISC','GEN','MISC',-1,0,'General',#" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#);"
                End If

                ' Execute Sql command
                Dim cmdmodule1 As OleDb.OleDbCommand
                cmdmodule1 = New OleDb.OleDbCommand(strSqlQuery, cnGlobal)
                cmdmodule1.ExecuteNonQuery()
                strActId = "GEN:MISC"
            Else
                strActId = strActId
            End If

        Catch ex As Exception
        Finally

        End Try
        Return strActId

    End Function

    'creates expense on fly
    Public Function gf_CreateExpenseOnFly() As String
        ' Follows the same steps as gf_CreateActivityOnFly for the Expense table, ensuring a
        ' GEN:MISC expense exists and returning its ID, or an empty string or Nothing on failure.
        Dim strActId As String
        Dim strSqlQuery As String
        Try
            strSqlQuery = "SELECT ExpID FROM Expense WHERE ExpID = 'GEN:MISC';"

            strActId = gf_ExecuteQueryScalar(strSqlQuery) & ""
            If strActId.Trim.Length = 0 Then

                ' Here LastUpdated is written from Now's default string conversion, which follows
                ' the current culture, rather than the fixed formats used in the activity version.
                If gs_DataProvider.ToUpper = "SQL" Then
                    strSqlQuery = "INSERT INTO Expense(ExpID,ExpCode,ExpSub,ExpBillable,IsInActive,ExpDescription,LastUpdated) " & _
                    "VALUES('GEN:MISC','GEN','MISC',-1,0,'General','" & Now & "');"
                Else
                    strSqlQuery = "INSERT INTO Expense(ExpID,ExpCode,ExpSub,ExpBillable,IsInActive,ExpDescription,LastUpdated) " & _
                    "VALUES('GEN:MISC','GEN','MISC',-1,0,'General',#" & Now & "#);"
                End If

                ' Execute Sql command
                Dim cmdmodule1 As OleDb.OleDbCommand
                cmdmodule1 = New OleDb.OleDbCommand(strSqlQuery, cnGlobal)
                cmdmodule1.ExecuteNonQuery()
                strActId = "GEN:MISC"
            Else
                strActId = strActId
            End If

        Catch ex As Exception
        Finally

        End Try
        Return (strActId)
    End Function


    'on start up, select a new or existing client
    Public Function gf_GetClientID() As String
        ' Lets the user pick a client from all Client rows in a frmClone dialog placed over
        ' frmEstimate. Returns the chosen ID, an empty string when the dialog is cancelled or no
        ' ID is chosen, and Nothing when there are no clients or an error occurs, so callers
        ' should treat both empty values as no choice.
        Dim rsClientList As DataSet
        Dim cmdGet As OleDb.OleDbCommand
        Dim DAGet As OleDb.OleDbDataAdapter
        Dim sId As String

        Try
            rsClientList = New DataSet
            cmdGet = New OleDb.OleDbCommand
            DAGet = New OleDb.OleDbDataAdapter

            gp_cnGlobal(True)

            With cmdGet
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                ' CommandTimeout comes from the stored setting, with '90' passed as the default.
                .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

            End With

            cmdGet.CommandText = "SELECT ClientID,ClientLName,ClientFName, ClientCompany FROM Client ORDER BY ClientID;"

            DAGet.SelectCommand = cmdGet
            DAGet.Fill(rsClientList, "Clients")

            DAGet.Dispose()
            DAGet = Nothing
            cmdGet.Dispose()
            cmdGet = Nothing

            ' An empty client table ends the function before any dialog is shown, which leaves the
            ' return value as Nothing.
            If rsClientList.Tables("Clients").Rows.Count = 0 Then
                MessageBox.Show("There are no " & gs_Client_CusLabels(0) & "s in the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            Dim fClone As New frmClone
            With fClone
                .dataSource = rsClientList
                .tableSource = "Clients"
                .callingForm = "Estimate"
                .selectedID = ""
                .errMessage = "Select " & gs_Client_CusLabels(0) & " ID from " & gs_Client_CusLabels(0) & " list"
                ' Centres the dialog horizontally over frmEstimate and places its top at that
                ' form's vertical middle. With Left 100, Width 800 and a dialog 300 wide,
                ' dialogLeft is 100 + 400 - 150 = 350.
                .dialogTop = frmEstimate.Top + (frmEstimate.Height / 2)
                .dialogLeft = (frmEstimate.Left + (frmEstimate.Width / 2)) - (fClone.Width / 2)
                .Height = 160
                .lblClone.Text = gs_Client_CusLabels(0) & " :"
                .Text = "Select " & gs_Client_CusLabels(0)
                .TB.Tools("kOK").SharedProps.Caption = "&OK"
            End With

            fClone.ShowDialog()
            gf_GetClientID = ""
            If fClone.OKSelected = True Then
                If fClone.selectedID IsNot Nothing AndAlso fClone.selectedID <> "" Then
                    gf_GetClientID = fClone.selectedID
                End If
            End If
            fClone.Dispose()
            fClone = Nothing
            ' DoEvents lets pending window messages, such as repainting the area the dialog
            ' covered, run before the caller continues.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            gp_ErrHandler(Err.Number, ex.Message, "frmEstimate_SelectClient", False, True)
            Exit Function
        Finally
            ' The cursor is reset on every exit, including the early return and the error path.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Function


    ''' <summary>
    ''' Adds a copy of dRowTE to the named table of dsTC that carries only the split-off hours, with
    ''' a new TEID, a UTC LastUpdated and, when requested, the comp-time or overtime flag. dRowTE
    ''' itself is not modified here. checkOTCT reports whether a row was added; it is cleared first,
    ''' so zero or negative hours leave it False.
    ''' </summary>
    Public Sub gp_SplitTimeEntry(ByVal blnIsOT As Boolean, ByVal blnIsCT As Boolean, ByVal dblSplitedHours As Double, ByVal dRowTE As DataRow, ByRef dsTC As DataSet, ByVal strDataSet As String, ByRef checkOTCT As Boolean)
        checkOTCT = False
        Dim drNewRow As DataRow
        Dim lngColIndex As Short
        Dim decBillRate As Decimal, decCostRate As Decimal, strOTRateType As String
        If dblSplitedHours <= 0 Then Exit Sub
        drNewRow = dsTC.Tables(strDataSet).NewRow
        drNewRow.BeginEdit()
        ' Copies by column position, so the source row and the target table must share the same
        ' column order and compatible types.
        For lngColIndex = 0 To dRowTE.ItemArray.GetLength(0) - 1
            drNewRow.Item(lngColIndex) = dRowTE.Item(lngColIndex)
        Next
        drNewRow("TEID") = Guid.NewGuid
        drNewRow("aHours") = dblSplitedHours
        drNewRow("TEHours") = dblSplitedHours
        drNewRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
        If blnIsCT = True Then drNewRow("TECompTime") = -1
        If blnIsOT = True Then
            drNewRow("TEOT") = -1
            ' Overtime rows take their bill and cost rates from what gp_GetCorrectRates, called
            ' with True, leaves in decBillRate and decCostRate, replacing the copied rates;
            ' comp-only rows keep the rates copied from dRowTE.
            gp_GetCorrectRates(drNewRow("EmployeeID"), drNewRow("ActivityID"), drNewRow("ProjectID"), True, decBillRate, decCostRate, strOTRateType)
            drNewRow("TEBillRate") = decBillRate
            drNewRow("TECostRate") = decCostRate
        End If
        drNewRow.EndEdit()
        ' The row is only added to the DataSet; nothing here writes it to the database.
        dsTC.Tables(strDataSet).Rows.Add(drNewRow)
        checkOTCT = True
    End Sub

    'TimeEntry Auto OT / Auto Self-Split Logic
    Public Sub gp_SplitTE(ByVal dtFromDateEntry As DateTime, ByVal strEmpID As String, ByVal blnIgnoreOTRates As Boolean, ByVal CurrentHours As Double, _
    ByRef blnSelfSplitTE As Boolean, ByRef dblSplitHours As Double, ByRef blnOTDAlso As Boolean, ByRef blnOTWAlso As Boolean, _
    ByRef blnCTAlso As Boolean, ByRef EmpDailyHrs As Double, ByRef EmpWeeklyHrs As Double, ByRef EmpCompHrs As Double)
        ' Works out how many of CurrentHours overflow the employee's limits for the entry date and
        ' which flags apply, without writing anything. It reads the Employee row, then, for each
        ' limit above zero, sums the hours already logged in that limit's period and compares that
        ' sum plus CurrentHours with the limit. blnOTDAlso, blnOTWAlso and blnCTAlso are only ever
        ' set to True here, so callers must clear them first. dblSplitHours keeps its passed-in
        ' value, apart from rounding, when nothing overflows.
        Dim sSql As String, drTE As OleDb.OleDbDataReader
        Dim blnIsAutoOTChecked As Boolean, blnIsDailyOverflow As Boolean, blnIsWeekOverflow As Boolean, blnIsCompOverflow As Boolean, blnIsDSelfSplit As Boolean, blnIsWSelfSplit As Boolean, blnIsCSelfSplit As Boolean
        Dim dblEmployeeDailyHours As Double, dblEmployeeWeeklyHours As Double, dblEmployeeCompHours As Double
        Dim dblDailyWork As Double, dblWeeklyWork As Double, dblCompWork As Double
        Dim dblDailyWorkFinal As Double, dblWeekWorkFinal As Double, dblCompWorkFinal As Double
        Dim dtGetFromDate As DateTime, dtGetToDate As DateTime, strWeekBeginDay As String, iWeekDelta As Short
        Dim cmdNew As New OleDb.OleDbCommand, iCompFrequency As Integer
        dtGetFromDate = dtFromDateEntry
        dblEmployeeDailyHours = 0.0
        dblEmployeeWeeklyHours = 0.0
        dblEmployeeCompHours = 0.0
        iCompFrequency = 0
        sSql = "SELECT CompTimeFreq, StandardDayHours, CompTimeHours, StandardHours, AutoOTCheck FROM Employee WHERE EmployeeID='" & Replace(strEmpID, "'", "''") & "';"
        cmdNew = New OleDb.OleDbCommand(sSql, cnGlobal)
        drTE = cmdNew.ExecuteReader
        ' Every returned row is read and the last one wins; a null column counts as 0 or False.
        Do While drTE.Read
            If IsDBNull(drTE("AutoOTCheck")) = False Then
                blnIsAutoOTChecked = CBool(drTE("AutoOTCheck"))
            Else
                blnIsAutoOTChecked = False
            End If
            If IsDBNull(drTE("StandardDayHours")) = False Then
                dblEmployeeDailyHours = CDbl(drTE("StandardDayHours"))
            Else
                dblEmployeeDailyHours = 0
            End If
            If IsDBNull(drTE("StandardHours")) = False Then
                dblEmployeeWeeklyHours = CDbl(drTE("StandardHours"))
            Else
                dblEmployeeWeeklyHours = 0
            End If
            If IsDBNull(drTE("CompTimeHours")) = False Then
                dblEmployeeCompHours = CDbl(drTE("CompTimeHours"))
            Else
                dblEmployeeCompHours = 0
            End If
            If IsDBNull(drTE("CompTimeFreq")) = False Then
                iCompFrequency = Int(drTE("CompTimeFreq"))
            Else
                iCompFrequency = 0
            End If
        Loop
        drTE.Close()
        ' With all three limits at 0 there is nothing to compare, so the routine returns before
        ' setting EmpDailyHrs, EmpWeeklyHrs or EmpCompHrs.
        If dblEmployeeDailyHours = 0 And dblEmployeeWeeklyHours = 0 And dblEmployeeCompHours = 0 Then
            ' AUTO OT MESSAGE - no overflow
            blnSelfSplitTE = False
            dblSplitHours = 0
            Exit Sub
        End If
        EmpDailyHrs = dblEmployeeDailyHours
        EmpWeeklyHrs = dblEmployeeWeeklyHours
        EmpCompHrs = dblEmployeeCompHours

        ' --- CALCULATE
        dblDailyWork = 0.0 : dblWeeklyWork = 0.0 : dblCompWork = 0.0 : strWeekBeginDay = fg_GetDefaultWeekBeginDay()
        ' With auto overtime on, the daily, weekly and comp limits are each checked; with it off,
        ' only the comp limit in the Else branch is checked.
        If blnIsAutoOTChecked = True Then
            If dblEmployeeDailyHours > 0 Then ' CALCULATE FOR DAILY OT
                ' PRIMARY CHECK FOR DAILY OVERFLOWS
                sSql = "SELECT SUM(TimeEntry.aHours) FROM TimeEntry WHERE (EmployeeID = '" & Replace(strEmpID, "'", "''") & "') "
                ' Rows already flagged as overtime are left out of the sum, so hours split off
                ' earlier do not count against the limit again. Example: a limit of 8, with 6
                ' hours already logged and 4 entered, gives 10 > 8, so 2 hours overflow.
                If gs_DataProvider.ToUpper = "SQL" Then
                    sSql += "AND (TimeEntry.TEDate = '" & MakeUSDATE(dtGetFromDate) & "') AND (TEOT IS NULL OR TEOT=0) "
                Else
                    sSql += "AND (TimeEntry.TEDate = #" & MakeUSDATE(dtGetFromDate) & "#) AND (TEOT IS NULL OR TEOT=0) "
                End If

                ' When blnIgnoreOTRates is True, the four GEN activity IDs held in the module
                ' fields are excluded from the sum.
                If blnIgnoreOTRates = True Then
                    'This Check is also done @ app level
                    sSql += "AND (TimeEntry.ActivityID <> '" & gs_DefaultGENHOL & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENVAC & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENSICK & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENCOMP & "')"
                End If
                sSql += ";"

                cmdNew.CommandText = sSql
                If IsDBNull(cmdNew.ExecuteScalar) = False Then
                    dblDailyWork = CDbl(cmdNew.ExecuteScalar)
                End If
                If dblDailyWork + CurrentHours > dblEmployeeDailyHours Then
                    blnIsDailyOverflow = True
                    dblDailyWorkFinal = dblDailyWork + CurrentHours - dblEmployeeDailyHours
                    If dblDailyWorkFinal <= 0 Then blnIsDSelfSplit = True
                End If
            End If
            If dblEmployeeWeeklyHours > 0 Then ' CALCULATE FOR WEEKLY OT
                ' PRIMARY CHECK FOR WEEKLY OVERFLOWS
                dtGetFromDate = dtFromDateEntry

                ' Moves back to the most recent week-begin day. Weekday counts from Sunday = 1, as
                ' fg_GetDefaultWeekBeginDay does. A positive delta means the begin day falls later
                ' in this week, so the date steps forward to it and then back 7. With Monday (2)
                ' as the begin day, a Wednesday (4) gives -2, the Monday before, and a Sunday (1)
                ' gives +1 then -7, the Monday six days earlier.
                If Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) <> CInt(strWeekBeginDay) Then
                    ' last weeks monday
                    iWeekDelta = (Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) - CInt(strWeekBeginDay)) * -1
                    dtGetFromDate = DateAdd(DateInterval.Day, iWeekDelta, dtGetFromDate)
                    If iWeekDelta > 0 Then dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                End If
                ' The week ends six days after its start, and BETWEEN includes both ends.
                dtGetToDate = DateAdd("d", 6, dtGetFromDate)

                sSql = "SELECT SUM(TimeEntry.aHours) FROM TimeEntry WHERE (EmployeeID = '" & Replace(strEmpID, "'", "''") & "') "
                If gs_DataProvider.ToUpper = "SQL" Then
                    sSql += "AND (TimeEntry.TEDate BETWEEN '" & MakeUSDATE(dtGetFromDate) & "' AND '" & MakeUSDATE(dtGetToDate) & "') AND (TEOT IS NULL OR TEOT=0) "
                Else
                    sSql += "AND (TimeEntry.TEDate BETWEEN #" & MakeUSDATE(dtGetFromDate) & "# AND #" & MakeUSDATE(dtGetToDate) & "#) AND (TEOT IS NULL OR TEOT=0) "
                End If
                If blnIgnoreOTRates = True Then
                    'This Check is also done @ app level
                    sSql += "AND (TimeEntry.ActivityID <> '" & gs_DefaultGENHOL & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENVAC & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENSICK & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENCOMP & "')"
                End If
                sSql += ";"

                cmdNew.CommandText = sSql
                If IsDBNull(cmdNew.ExecuteScalar) = False Then
                    dblWeeklyWork = CDbl(cmdNew.ExecuteScalar)
                End If
                ' The weekly excess is found the same way; for example, a limit of 40 with 38
                ' logged and 5 entered gives 3.
                If dblWeeklyWork + CurrentHours > dblEmployeeWeeklyHours Then
                    blnIsWeekOverflow = True ' Display the OT Auto Message
                    dblWeekWorkFinal = dblWeeklyWork + CurrentHours - dblEmployeeWeeklyHours
                    If dblWeekWorkFinal <= 0 Then blnIsWSelfSplit = True ' ONLY KEY OFF DAILY OT SELF SPLIT TO DISPLAY THE MESSAGE
                End If
            End If
            If dblEmployeeCompHours > 0 Then ' CALCULATE FOR COMP TIME

                Select Case iCompFrequency
                    Case 0 ' day
                        dtGetFromDate = dtFromDateEntry
                        dtGetToDate = dtGetFromDate
                    Case 1 ' Week
                        dtGetFromDate = dtFromDateEntry
                        If Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) <> CInt(strWeekBeginDay) Then
                            ' last weeks monday
                            iWeekDelta = (Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) - CInt(strWeekBeginDay)) * -1
                            dtGetFromDate = DateAdd(DateInterval.Day, iWeekDelta, dtGetFromDate)
                            If iWeekDelta > 0 Then dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                        End If
                        dtGetToDate = DateAdd("d", 6, dtGetFromDate)
                    Case 2 ' biweekly
                        dtGetFromDate = dtFromDateEntry
                        ' Biweekly windows pair weeks by the parity of their week-of-year number,
                        ' counted from the configured begin day. In an odd week the window starts
                        ' at this week's begin day and runs 13 more days; in an even week it
                        ' starts at the previous week's begin day, so an odd week and the even
                        ' week after it share one window.
                        iWeekDelta = DatePart(DateInterval.WeekOfYear, dtGetFromDate, CType(CInt(strWeekBeginDay), FirstDayOfWeek))
                        If iWeekDelta Mod 2 = 0 Then
                            dtGetFromDate = dtFromDateEntry
                            ' right now it goes to Sunday(1), if we set Monday as week begin day (2), it goes to last monday
                            If Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) <> CInt(strWeekBeginDay) Then
                                ' last weeks monday
                                iWeekDelta = (Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) - CInt(strWeekBeginDay)) * -1
                                ' Subtracting 7 aims at the previous week's begin day. With Monday
                                ' as the begin day, a Wednesday gives -2 - 7 = -9, which is
                                ' already in the previous week; a Sunday gives 1 - 7 = -6, which
                                ' reaches only this week's Monday, so the next line subtracts 7
                                ' more.
                                iWeekDelta = iWeekDelta - 7
                                dtGetFromDate = DateAdd(DateInterval.Day, iWeekDelta, dtGetFromDate)
                                If iWeekDelta > -7 Then dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                            Else
                                dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                            End If
                            dtGetToDate = DateAdd("d", 13, dtGetFromDate)
                        Else
                            dtGetFromDate = dtFromDateEntry
                            ' right now it goes to Sunday(1), if we set Monday as week begin day (2), it goes to last monday
                            If Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) <> CInt(strWeekBeginDay) Then
                                ' last weeks monday
                                iWeekDelta = (Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) - CInt(strWeekBeginDay)) * -1
                                dtGetFromDate = DateAdd(DateInterval.Day, iWeekDelta, dtGetFromDate)
                                If iWeekDelta > 0 Then dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                            End If
                            dtGetToDate = DateAdd("d", 13, dtGetFromDate)
                        End If
                    Case 3 ' semimonthly
                        ' IF 31 OF DECEMBER, THEN KEEP THE HOURS IN DECEMBER ITSELF
                        dtGetFromDate = dtFromDateEntry
                        ' Half months run from the 1st to the 15th and from the 16th to the
                        ' month's last day; the day of the month minus 1 is the distance back to
                        ' the 1st.
                        If dtGetFromDate.Day <= 15 Then
                            iWeekDelta = Val(DatePart(DateInterval.Day, dtGetFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) - 1
                            dtGetFromDate = DateAdd(DateInterval.Day, -1 * iWeekDelta, dtGetFromDate)
                            dtGetToDate = DateAdd("d", 14, dtGetFromDate)
                        Else
                            iWeekDelta = Val(DatePart(DateInterval.Day, dtGetFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) - 1
                            dtGetFromDate = DateAdd(DateInterval.Day, -1 * iWeekDelta, dtGetFromDate)
                            dtGetFromDate = DateAdd("d", 15, dtGetFromDate)
                            iWeekDelta = System.DateTime.DaysInMonth(dtGetFromDate.Year, dtGetFromDate.Month) '  Days in this month
                            ' The 16th plus (days in month - 16) is the last day; in a 30-day
                            ' month that is 16 + 14 = 30.
                            iWeekDelta = iWeekDelta - 16 '  Days in this month (minus first date)
                            dtGetToDate = DateAdd("d", iWeekDelta, dtGetFromDate)
                        End If
                    Case 4 ' monthly
                        dtGetFromDate = dtFromDateEntry
                        ' For the monthly window the date goes back to the 1st, and one month on
                        ' less one day gives the month's last day.
                        iWeekDelta = Val(DatePart(DateInterval.Day, dtGetFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) - 1
                        dtGetFromDate = DateAdd(DateInterval.Day, -1 * iWeekDelta, dtGetFromDate)
                        dtGetToDate = DateAdd(DateInterval.Month, 1, dtGetFromDate)
                        dtGetToDate = DateAdd(DateInterval.Day, -1, dtGetToDate)
                    Case 5 ' yearly
                        dtGetFromDate = dtFromDateEntry
                        ' The yearly window is built by parsing '1/1/year' and 'December 31 year'
                        ' with CDate.
                        dtGetFromDate = CDate("1/1/" & Year(dtGetFromDate))
                        dtGetToDate = CDate("December 31 " & Year(dtGetFromDate))
                End Select

                If gs_DataProvider.ToUpper = "SQL" Then
                    ' These lines convert the dates to text and back into the DateTime variables
                    ' before MakeUSDATE formats them for the query.
                    dtGetFromDate = FormatDateTime(dtGetFromDate, DateFormat.GeneralDate)
                    dtGetToDate = FormatDateTime(dtGetToDate, DateFormat.GeneralDate)
                    ' Comp sums skip rows already flagged as comp time, which mirrors the TEOT
                    ' filter in the overtime sums.
                    sSql = "SELECT SUM(TimeEntry.aHours) FROM TimeEntry WHERE (EmployeeID = '" & Replace(strEmpID.Trim, "'", "''") & "') AND (TimeEntry.TEDate BETWEEN '" & MakeUSDATE(dtGetFromDate) & "' AND '" & MakeUSDATE(dtGetToDate) & "') AND (TECompTime IS NULL OR TECompTime=0) "
                Else
                    dtGetFromDate = FormatDateTime(dtGetFromDate, DateFormat.ShortDate)
                    dtGetToDate = FormatDateTime(dtGetToDate, DateFormat.ShortDate)
                    sSql = "SELECT SUM(TimeEntry.aHours) FROM TimeEntry WHERE (EmployeeID = '" & Replace(strEmpID.Trim, "'", "''") & "') AND (TimeEntry.TEDate BETWEEN #" & MakeUSDATE(dtGetFromDate) & "# AND #" & MakeUSDATE(dtGetToDate) & "#) AND (TECompTime IS NULL OR TECompTime=0) "
                End If
                If blnIgnoreOTRates = True Then
                    'This Check is also done @ app level
                    sSql += "AND (TimeEntry.ActivityID <> '" & gs_DefaultGENHOL & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENVAC & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENSICK & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENCOMP & "')"
                End If
                sSql += ";"

                cmdNew = New OleDb.OleDbCommand(sSql, cnGlobal)
                If IsDBNull(cmdNew.ExecuteScalar) = False Then
                    dblCompWork = CDbl(cmdNew.ExecuteScalar)
                End If
                If dblCompWork + CurrentHours > dblEmployeeCompHours Then
                    blnIsCompOverflow = True ' Display the OT Auto Message
                    dblCompWorkFinal = dblCompWork + CurrentHours - dblEmployeeCompHours
                    If dblCompWorkFinal <= 0 Then blnIsCSelfSplit = True ' ONLY KEY OFF DAILY OT SELF SPLIT TO DISPLAY THE MESSAGE
                End If
            End If
            ' A self-split result skips the choice below and leaves dblSplitHours as it was passed
            ' in.
            If blnIsDSelfSplit = True OrElse blnIsWSelfSplit = True OrElse blnIsCSelfSplit = True Then
                blnSelfSplitTE = True
            Else
                ' AUTO OT MESSAGE - no overflow
                blnSelfSplitTE = False
                If blnIsDailyOverflow = True OrElse blnIsWeekOverflow = True OrElse blnIsCompOverflow = True Then
                    ' The largest excess wins and sets its flag, and equal excesses set every tied
                    ' flag. Example: daily 2, weekly 3 and comp 0 give a split of 3 with only
                    ' blnOTWAlso set.
                    If dblDailyWorkFinal >= dblWeekWorkFinal And dblDailyWorkFinal >= dblCompWorkFinal Then
                        dblSplitHours = dblDailyWorkFinal
                        blnOTDAlso = True
                    End If
                    If dblWeekWorkFinal >= dblDailyWorkFinal And dblWeekWorkFinal >= dblCompWorkFinal Then
                        dblSplitHours = dblWeekWorkFinal
                        blnOTWAlso = True
                    End If
                    ' When comp time has the largest excess, an overflowing weekly amount, or
                    ' failing that a daily one, is flagged as well. For a biweekly or longer comp
                    ' period (CompTimeFreq above 1) the comp amount is kept; otherwise the split
                    ' falls back to the weekly or daily excess. Example: weekly 3, comp 5 and
                    ' CompTimeFreq 2 keep 5 with both blnCTAlso and blnOTWAlso set; with
                    ' CompTimeFreq 1 the split becomes 3.
                    If dblCompWorkFinal >= dblDailyWorkFinal And dblCompWorkFinal >= dblWeekWorkFinal Then
                        dblSplitHours = dblCompWorkFinal
                        blnCTAlso = True
                        If dblWeekWorkFinal > 0 And blnOTWAlso = False Then
                            ' auto split both comp and the weekly amount
                            If dblCompWorkFinal >= dblWeekWorkFinal And iCompFrequency > 1 Then
                                dblSplitHours = dblCompWorkFinal 'make the auto split amount, the larger selected amount
                            Else
                                dblSplitHours = dblWeekWorkFinal
                            End If
                            blnOTWAlso = True
                        End If

                        ' The daily excess is added only when neither the daily flag nor the
                        ' weekly flag is already set.
                        If dblDailyWorkFinal > 0 And blnOTDAlso = False And blnOTWAlso = False Then
                            ' auto split both comp and the daily amount
                            If dblCompWorkFinal >= dblDailyWorkFinal And iCompFrequency > 1 Then
                                dblSplitHours = dblCompWorkFinal 'make the auto split amount, the larger selected amount
                            Else
                                dblSplitHours = dblDailyWorkFinal
                            End If
                            blnOTDAlso = True
                        End If

                    End If
                End If
            End If
        Else
            ' Without auto overtime only comp time is checked, using the same period windows as
            ' above; any comp excess becomes the whole split and sets blnCTAlso.
            If dblEmployeeCompHours > 0 Then ' CALCULATE FOR COMP TIME

                Select Case iCompFrequency
                    Case 0 ' day
                        dtGetFromDate = dtFromDateEntry
                        dtGetToDate = dtGetFromDate
                    Case 1 ' Week
                        dtGetFromDate = dtFromDateEntry
                        If Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) <> CInt(strWeekBeginDay) Then
                            ' last weeks monday
                            iWeekDelta = (Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) - CInt(strWeekBeginDay)) * -1
                            dtGetFromDate = DateAdd(DateInterval.Day, iWeekDelta, dtGetFromDate)
                            If iWeekDelta > 0 Then dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                        End If
                        dtGetToDate = DateAdd("d", 6, dtGetFromDate)
                    Case 2 ' biweekly
                        dtGetFromDate = dtFromDateEntry
                        iWeekDelta = DatePart(DateInterval.WeekOfYear, dtGetFromDate, CType(CInt(strWeekBeginDay), FirstDayOfWeek))
                        If iWeekDelta Mod 2 = 0 Then
                            dtGetFromDate = dtFromDateEntry
                            If Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) <> CInt(strWeekBeginDay) Then
                                ' last weeks monday
                                iWeekDelta = (Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) - CInt(strWeekBeginDay)) * -1
                                iWeekDelta = iWeekDelta - 7
                                dtGetFromDate = DateAdd(DateInterval.Day, iWeekDelta, dtGetFromDate)
                                If iWeekDelta > -7 Then dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                            Else
                                dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                            End If
                            dtGetToDate = DateAdd("d", 13, dtGetFromDate)
                        Else
                            dtGetFromDate = dtFromDateEntry
                            If Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) <> CInt(strWeekBeginDay) Then
                                ' last weeks monday
                                iWeekDelta = (Weekday(dtGetFromDate, FirstDayOfWeek.Sunday) - CInt(strWeekBeginDay)) * -1
                                dtGetFromDate = DateAdd(DateInterval.Day, iWeekDelta, dtGetFromDate)
                                If iWeekDelta > 0 Then dtGetFromDate = DateAdd(DateInterval.Day, -7, dtGetFromDate)
                            End If
                            dtGetToDate = DateAdd("d", 13, dtGetFromDate)
                        End If
                    Case 3 ' semimonthly
                        dtGetFromDate = dtFromDateEntry
                        If dtGetFromDate.Day <= 15 Then
                            iWeekDelta = Val(DatePart(DateInterval.Day, dtGetFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) - 1
                            dtGetFromDate = DateAdd(DateInterval.Day, -1 * iWeekDelta, dtGetFromDate)
                            dtGetToDate = DateAdd("d", 14, dtGetFromDate)
                        Else
                            iWeekDelta = Val(DatePart(DateInterval.Day, dtGetFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) - 1
                            dtGetFromDate = DateAdd(DateInterval.Day, -1 * iWeekDelta, dtGetFromDate)
                            dtGetFromDate = DateAdd("d", 15, dtGetFromDate)
                            iWeekDelta = System.DateTime.DaysInMonth(dtGetFromDate.Year, dtGetFromDate.Month) '  Days in this month
                            iWeekDelta = iWeekDelta - 16 '  Days in this month (minus first date)
                            dtGetToDate = DateAdd("d", iWeekDelta, dtGetFromDate)
                        End If
                    Case 4 ' monthly
                        dtGetFromDate = dtFromDateEntry
                        iWeekDelta = Val(DatePart(DateInterval.Day, dtGetFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) - 1
                        dtGetFromDate = DateAdd(DateInterval.Day, -1 * iWeekDelta, dtGetFromDate)
                        dtGetToDate = DateAdd(DateInterval.Month, 1, dtGetFromDate)
                        dtGetToDate = DateAdd(DateInterval.Day, -1, dtGetToDate)
                    Case 5 ' yearly
                        dtGetFromDate = dtFromDateEntry
                        dtGetFromDate = CDate("1/1/" & Year(dtGetFromDate))
                        dtGetToDate = CDate("December 31 " & Year(dtGetFromDate))
                End Select

                If gs_DataProvider.ToUpper = "SQL" Then
                    dtGetFromDate = FormatDateTime(dtGetFromDate, DateFormat.GeneralDate)
                    dtGetToDate = FormatDateTime(dtGetToDate, DateFormat.GeneralDate)
                    sSql = "SELECT SUM(TimeEntry.aHours) FROM TimeEntry WHERE (EmployeeID = '" & Replace(strEmpID.Trim, "'", "''") & "') AND (TimeEntry.TEDate BETWEEN '" & MakeUSDATE(dtGetFromDate) & "' AND '" & MakeUSDATE(dtGetToDate) & "') AND (TECompTime IS NULL OR TECompTime=0) "
                Else
                    dtGetFromDate = FormatDateTime(dtGetFromDate, DateFormat.ShortDate)
                    dtGetToDate = FormatDateTime(dtGetToDate, DateFormat.ShortDate)
                    sSql = "SELECT SUM(TimeEntry.aHours) FROM TimeEntry WHERE (EmployeeID = '" & Replace(strEmpID.Trim, "'", "''") & "') AND (TimeEntry.TEDate BETWEEN #" & MakeUSDATE(dtGetFromDate) & "# AND #" & MakeUSDATE(dtGetToDate) & "#) AND (TECompTime IS NULL OR TECompTime=0) "
                End If
                If blnIgnoreOTRates = True Then
                    'This Check is also done @ app level
                    sSql += "AND (TimeEntry.ActivityID <> '" & gs_DefaultGENHOL & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENVAC & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENSICK & "' "
                    sSql += "AND TimeEntry.ActivityID <> '" & gs_DefaultGENCOMP & "')"
                End If
                sSql += ";"

                ' This branch reuses the command created for the Employee lookup and changes only
                ' its text.
                cmdNew.CommandText = sSql
                If IsDBNull(cmdNew.ExecuteScalar) = False Then
                    dblCompWork = CDbl(cmdNew.ExecuteScalar)
                End If
                If dblCompWork + CurrentHours > dblEmployeeCompHours Then
                    blnIsCompOverflow = True
                    dblCompWorkFinal = dblCompWork + CurrentHours - dblEmployeeCompHours
                    If dblCompWorkFinal <= 0 Then blnIsCSelfSplit = True
                End If
            End If
            If blnIsCSelfSplit = True Then
                blnSelfSplitTE = True
            Else
                blnSelfSplitTE = False
                If blnIsCompOverflow = True AndAlso dblCompWorkFinal >= 0 Then
                    ' CURRENT HOURS ARE AUTO-SPLIT
                    dblSplitHours = dblCompWorkFinal
                    blnCTAlso = True
                End If
            End If
        End If

        ' Rounds the result to two places through FormatNumber, so 2.333 becomes 2.33; on paths
        ' that never set dblSplitHours, the caller's value is rounded too.
        dblSplitHours = CDbl(FormatNumber(dblSplitHours, 2))

    End Sub

    ' Control day hours, week hours and comp hours
    Public Function gp_ControlHourTextString(ByVal dblHours As Double, ByVal strProjectID As String, ByVal strEmployeeID As String, ByVal strActivityID As String, ByVal strTEID As String) As String
        ' Builds the assigned, used and left hours line for a time entry, counting this entry's
        ' dblHours as used and excluding any stored copy of it through strTEID. The line is empty
        ' when there are fewer than five paid users, when no limit is set, when the limit is not
        ' above 0, or when an error occurs.
        Dim sRet As String, blnControlHoursUnitsPresent As Boolean, dblHoursUnitsAlreadyLogged As Double, dblHoursUnits As Double, dblThisHour As Double
        Try
            sRet = ""
            If gvi_NumOfPaidUsers = 1 Then Return sRet
            If gvi_NumOfPaidUsers < 5 Then Return sRet
            dblHoursUnitsAlreadyLogged = 0
            dblThisHour = dblHours
            dblHoursUnits = 0
            ' IsActivity 0 makes gp_ControlHoursUnits read the activity limit and sum TimeEntry
            ' hours.
            gp_ControlHoursUnits(strProjectID.Trim, strEmployeeID.Trim, strActivityID.Trim, 0, dblHoursUnitsAlreadyLogged, dblHoursUnits, blnControlHoursUnitsPresent, strTEID.Trim)
            If blnControlHoursUnitsPresent = True Then
                If dblHoursUnits > 0 Then
                    ' Example: a limit of 40, with 30 already logged and 5 entered, gives
                    ' 'Assigned Hours = 40,   Used = 35,   Left = 5'. Going over the limit shows a
                    ' negative Left, such as -3 for 38 logged plus 5.
                    sRet = "Assigned Hours = " & CStr(dblHoursUnits) & ",   Used = " & CStr(dblHoursUnitsAlreadyLogged + dblThisHour) & ",   Left = " & CStr(dblHoursUnits - (dblHoursUnitsAlreadyLogged + dblThisHour))
                End If
            End If
        Catch ex As Exception
        End Try
        Return sRet
    End Function

End Module
