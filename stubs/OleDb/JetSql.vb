' Replacement of System.Data.OleDb over SQLite (see OleDbConnection.vb): the translation of the Jet SQL that the code
' sends into SQLite's, the storage forms of dates, GUIDs and Yes/No values, the types columns read back as, Jet's
' error messages, and the Jet functions that SQLite lacks (registered as SQLite functions).
' Translated: #date# literals, {guid {...}} literals, True/False, "text" literals, & concatenation (Null as ''), / (always a
' floating division in Jet), IIf, Format, DateValue, Year, Month, Day, CStr, Now, Date, Now() - x and Date() - x (days
' between two dates, or the date x days before), Round, DSum, UCase, LCase,
' Len, Mid, Left, Right, Nz, IsNull, TOP n, DISTINCTROW, IN ((SELECT ...)), DELETE * FROM, DELETE T.* FROM ... JOIN,
' UPDATE ... JOIN ... SET, qualified SET targets; ? parameters keep their order whatever the rewriting does.
' Parenthesised joins, [names], RIGHT JOIN and UNION are SQLite's own.
' T-SQL (SQLOLEDB, MySQLProv): N'...', GETDATE, ISNULL, NEWID, @@version, SET DATEFORMAT, CONVERT(type, x), + next to a
' text literal (joins text), 'yyyy-MM-ddTHH:mm:ss' literals (as stored dates), CREATE VIEW v AS (...), and the stand-in
' server's logins (see OleDbConnection.vb): CREATE LOGIN, sp_password; CREATE USER and sp_addrolemember do nothing.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Sub New()
        End Sub

        ' ---------------------------------------------------------------- storage forms

        Private Shared ReadOnly DateFormats As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm"}
        Private Shared ReadOnly UsCulture As CultureInfo = CultureInfo.GetCultureInfo("en-US")
        Private Shared ReadOnly DateTextPattern As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$")
        Private Shared ReadOnly GuidTextPattern As New Regex("^\{[0-9a-fA-F]{8}-([0-9a-fA-F]{4}-){3}[0-9a-fA-F]{12}\}$")
        Private Shared ReadOnly GuidAsText As New Regex("^(\{[0-9a-fA-F]{8}-([0-9a-fA-F]{4}-){3}[0-9a-fA-F]{12}\}|[0-9a-fA-F]{8}-([0-9a-fA-F]{4}-){3}[0-9a-fA-F]{12})$")

        Friend Shared Function DateText(ByVal d As DateTime) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function GuidText(ByVal g As Guid) As String
            Return "{" & g.ToString("D").ToLowerInvariant() & "}"
        End Function

        ''' <summary>Text as stored: a GUID written as text, with or without braces, is the GUID to Jet and takes its one storage form.</summary>
        Friend Shared Function StoredText(ByVal s As String) As String
            Return If(GuidAsText.IsMatch(s), GuidText(New Guid(s)), s)
        End Function

        ''' <summary>A date as Jet reads one: the storage form, a US date (as in #M/d/yyyy#), or the current culture's.</summary>
        Friend Shared Function TryParseDate(ByVal s As String, ByRef d As DateTime) As Boolean
            If s Is Nothing Then Return False
            s = s.Trim()
            If s = "" Then Return False
            If DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
            If DateTime.TryParse(s, UsCulture, DateTimeStyles.None, d) Then Return True
            If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return True
            Dim n As Double
            If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, n) AndAlso n > -657435 AndAlso n < 2958466 Then
                d = DateTime.FromOADate(n)
                Return True
            End If
            Return False
        End Function

        ' ---------------------------------------------------------------- column types

        Friend Enum Kinds
            Text
            YesNo
            [Byte]
            [Short]
            [Long]
            [BigInt]
            [Single]
            [Double]
            [Decimal]
            [Date]
            [Guid]
            Binary
            Computed
        End Enum

        Friend NotInheritable Class ColumnType
            Public ReadOnly Kind As Kinds
            Public ReadOnly DataType As Type
            Public ReadOnly OleDbType As OleDbType
            Public ReadOnly Size As Integer
            Public ReadOnly IsLong As Boolean

            Public Sub New(ByVal kind As Kinds, ByVal dataType As Type, ByVal oleDbType As OleDbType, ByVal size As Integer, Optional ByVal isLong As Boolean = False)
                Me.Kind = kind
                Me.DataType = dataType
                Me.OleDbType = oleDbType
                Me.Size = size
                Me.IsLong = isLong
            End Sub
        End Class

        ''' <summary>The type a column of this declared (Jet) type reads as; Nothing for a computed column.</summary>
        Friend Shared Function ColumnTypeOf(ByVal declared As String) As ColumnType
            If String.IsNullOrEmpty(declared) Then Return Nothing
            Dim b As String = declared.ToUpperInvariant()
            Dim i As Integer = b.IndexOf("("c)
            If i >= 0 Then b = b.Substring(0, i)
            b = b.Trim()
            If b.Contains(" ") Then b = b.Substring(0, b.IndexOf(" "c))
            Select Case b
                Case "TEXT", "VARCHAR", "CHAR", "NVARCHAR", "NCHAR", "STRING", "VARWCHAR", "WCHAR", "CHARACTER"
                    Return New ColumnType(Kinds.Text, GetType(String), OleDbType.VarWChar, DeclaredSize(declared))
                Case "MEMO", "LONGTEXT", "NOTE", "NTEXT", "LONGCHAR", "CLOB", "LONGVARCHAR"
                    Return New ColumnType(Kinds.Text, GetType(String), OleDbType.LongVarWChar, 536870910, True)
                Case "YESNO", "BIT", "BOOLEAN", "BOOL", "LOGICAL"
                    Return New ColumnType(Kinds.YesNo, GetType(Boolean), OleDbType.Boolean, 2)
                Case "BYTE", "TINYINT", "INTEGER1"
                    Return New ColumnType(Kinds.Byte, GetType(Byte), OleDbType.UnsignedTinyInt, 1)
                Case "SHORT", "SMALLINT", "INTEGER2"
                    Return New ColumnType(Kinds.Short, GetType(Short), OleDbType.SmallInt, 2)
                Case "LONG", "INTEGER", "INT", "COUNTER", "AUTOINCREMENT", "INTEGER4"
                    Return New ColumnType(Kinds.Long, GetType(Integer), OleDbType.Integer, 4)
                Case "BIGINT"
                    Return New ColumnType(Kinds.BigInt, GetType(Long), OleDbType.BigInt, 8)
                Case "SINGLE", "FLOAT4", "IEEESINGLE"
                    Return New ColumnType(Kinds.Single, GetType(Single), OleDbType.Single, 4)
                Case "DOUBLE", "FLOAT", "FLOAT8", "REAL", "NUMBER", "IEEEDOUBLE"
                    Return New ColumnType(Kinds.Double, GetType(Double), OleDbType.Double, 8)
                Case "CURRENCY", "MONEY"
                    Return New ColumnType(Kinds.Decimal, GetType(Decimal), OleDbType.Currency, 8)
                Case "DECIMAL", "NUMERIC"
                    Return New ColumnType(Kinds.Decimal, GetType(Decimal), OleDbType.Numeric, 19)
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP", "SMALLDATETIME"
                    Return New ColumnType(Kinds.Date, GetType(DateTime), OleDbType.Date, 8)
                Case "GUID", "UNIQUEIDENTIFIER"
                    Return New ColumnType(Kinds.Guid, GetType(Guid), OleDbType.Guid, 16)
                Case "BLOB", "BINARY", "VARBINARY", "OLEOBJECT", "IMAGE", "LONGBINARY", "GENERAL"
                    Return New ColumnType(Kinds.Binary, GetType(Byte()), OleDbType.LongVarBinary, 1073741823, True)
            End Select
            Return Nothing
        End Function

        ''' <summary>n of TEXT(n); 0 when none is declared.</summary>
        Friend Shared Function DeclaredSize(ByVal declared As String) As Integer
            If declared Is Nothing Then Return 0
            Dim m As Match = Regex.Match(declared, "\(\s*(\d+)")
            If m.Success Then Return Integer.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture)
            If declared.Trim().ToUpperInvariant().StartsWith("TEXT") OrElse declared.Trim().ToUpperInvariant().StartsWith("VARCHAR") Then Return 255
            Return 0
        End Function

        ''' <summary>The type of a computed column, from all its values.</summary>
        Friend Shared Function ColumnTypeOfValues(ByVal values As List(Of Object), Optional ByVal sql As String = Nothing, Optional ByVal name As String = Nothing) As ColumnType
            Dim strings, dates, guids, longs, doubles, blobs, others As Integer
            Dim small As Boolean = True
            For Each v As Object In values
                If v Is Nothing OrElse Convert.IsDBNull(v) Then Continue For
                If TypeOf v Is String Then
                    strings += 1
                    If DateTextPattern.IsMatch(CStr(v)) Then dates += 1
                    If GuidTextPattern.IsMatch(CStr(v)) Then guids += 1
                ElseIf TypeOf v Is Long OrElse TypeOf v Is Integer Then
                    longs += 1
                    Dim n As Long = Convert.ToInt64(v)
                    If n < Integer.MinValue OrElse n > Integer.MaxValue Then small = False
                ElseIf TypeOf v Is Double Then
                    doubles += 1
                ElseIf TypeOf v Is Byte() Then
                    blobs += 1
                Else
                    others += 1
                End If
            Next
            Dim total As Integer = strings + longs + doubles + blobs + others
            ' A text literal ('0' AS IsVoid) is a text column whatever the row count.
            If total = 0 AndAlso sql IsNot Nothing AndAlso Regex.IsMatch(sql, "'[^']*'\s+AS\s+\[?" & Regex.Escape(name) & "\b", RegexOptions.IgnoreCase) Then Return New ColumnType(Kinds.Computed, GetType(String), OleDbType.VarWChar, 255)
            If total = 0 OrElse others > 0 Then Return New ColumnType(Kinds.Computed, GetType(Object), OleDbType.Variant, 0)
            If strings = total Then
                If dates = total Then Return New ColumnType(Kinds.Computed, GetType(DateTime), OleDbType.Date, 8)
                If guids = total Then Return New ColumnType(Kinds.Computed, GetType(Guid), OleDbType.Guid, 16)
                Return New ColumnType(Kinds.Computed, GetType(String), OleDbType.VarWChar, 255)
            End If
            If longs = total Then Return If(small, New ColumnType(Kinds.Computed, GetType(Integer), OleDbType.Integer, 4), New ColumnType(Kinds.Computed, GetType(Long), OleDbType.BigInt, 8))
            If longs + doubles = total Then Return New ColumnType(Kinds.Computed, GetType(Double), OleDbType.Double, 8)
            If blobs = total Then Return New ColumnType(Kinds.Computed, GetType(Byte()), OleDbType.LongVarBinary, 0)
            Return New ColumnType(Kinds.Computed, GetType(Object), OleDbType.Variant, 0)
        End Function

        ''' <summary>A stored value as Jet gives it back for a column of type t.</summary>
        Friend Shared Function FromStorage(ByVal v As Object, ByVal t As ColumnType) As Object
            If v Is Nothing OrElse Convert.IsDBNull(v) Then Return DBNull.Value
            Try
                Select Case t.Kind
                    Case Kinds.Text
                        If TypeOf v Is String Then Return v
                        If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
                        If TypeOf v Is DateTime Then Return DateText(CDate(v))
                        If TypeOf v Is Guid Then Return GuidText(DirectCast(v, Guid))
                        If TypeOf v Is Boolean Then Return If(CBool(v), "-1", "0")
                        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
                        Return Convert.ToString(v, CultureInfo.InvariantCulture)
                    Case Kinds.YesNo
                        If TypeOf v Is Boolean Then Return v
                        If TypeOf v Is String Then
                            Dim b As Boolean
                            If Boolean.TryParse(CStr(v), b) Then Return b
                        End If
                        Return Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0
                    Case Kinds.Byte
                        Return Convert.ToByte(v, CultureInfo.InvariantCulture)
                    Case Kinds.Short
                        Return Convert.ToInt16(v, CultureInfo.InvariantCulture)
                    Case Kinds.Long
                        Return Convert.ToInt32(v, CultureInfo.InvariantCulture)
                    Case Kinds.BigInt
                        Return Convert.ToInt64(v, CultureInfo.InvariantCulture)
                    Case Kinds.Single
                        Return Convert.ToSingle(v, CultureInfo.InvariantCulture)
                    Case Kinds.Double
                        Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                    Case Kinds.Decimal
                        Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
                    Case Kinds.Date
                        If TypeOf v Is DateTime Then Return v
                        Dim d As DateTime
                        If TypeOf v Is String AndAlso TryParseDate(CStr(v), d) Then Return d
                        If TypeOf v Is Double OrElse TypeOf v Is Long Then Return DateTime.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture))
                        Return DBNull.Value
                    Case Kinds.Guid
                        If TypeOf v Is Guid Then Return v
                        If TypeOf v Is Byte() AndAlso DirectCast(v, Byte()).Length = 16 Then Return New Guid(DirectCast(v, Byte()))
                        Dim g As Guid
                        If Guid.TryParse(CStr(v).Trim(), g) Then Return g
                        Return DBNull.Value
                    Case Kinds.Binary
                        If TypeOf v Is String Then Return Encoding.UTF8.GetBytes(CStr(v))
                        Return v
                    Case Else
                        If t.DataType Is GetType(Double) Then Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                        If TypeOf v Is Long Then
                            Dim n As Long = CLng(v)
                            If t.DataType IsNot GetType(Long) AndAlso n >= Integer.MinValue AndAlso n <= Integer.MaxValue Then Return CInt(n)
                            Return n
                        End If
                        If TypeOf v Is String Then
                            If (t.DataType Is GetType(DateTime) OrElse t.DataType Is GetType(Object)) AndAlso DateTextPattern.IsMatch(CStr(v)) Then Return DateTime.ParseExact(CStr(v), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                            If (t.DataType Is GetType(Guid) OrElse t.DataType Is GetType(Object)) AndAlso GuidTextPattern.IsMatch(CStr(v)) Then Return New Guid(CStr(v))
                        End If
                        Return v
                End Select
            Catch ex As FormatException
                Return DBNull.Value
            Catch ex As InvalidCastException
                Return DBNull.Value
            Catch ex As OverflowException
                Return v
            End Try
        End Function

        ' ---------------------------------------------------------------- errors

        ''' <summary>SQLite's error as the Jet engine words it where the code tests the text.</summary>
        Friend Shared Function JetError(ByVal ex As SqliteException, ByVal sql As String) As Exception
            Dim msg As String = ex.Message
            Dim m As Match = Regex.Match(msg, "no such table: (?:main\.)?(\S+)")
            If m.Success Then Return New InvalidOperationException("The Microsoft Jet database engine cannot find the input table or query '" & m.Groups(1).Value & "'.  Make sure it exists and that its name is spelled correctly.", ex)
            If msg.Contains("no such column") Then Return New InvalidOperationException("No value given for one or more required parameters. (" & LastLine(msg) & ")", ex)
            If msg.Contains("UNIQUE constraint failed") Then Return New InvalidOperationException("The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship.  Change the data in the field or fields that contain duplicate data, remove the index, or redefine the index to permit duplicate entries and try again.", ex)
            m = Regex.Match(msg, "NOT NULL constraint failed: (\S+)")
            If m.Success Then Return New InvalidOperationException("The field '" & m.Groups(1).Value & "' cannot contain a Null value because the Required property for this field is set to True.  Enter a value in this field.", ex)
            If msg.Contains("database is locked") OrElse msg.Contains("busy") Then Return New InvalidOperationException("Could not update; currently locked.", ex)
            If msg.Contains("readonly") OrElse msg.Contains("read-only") Then Return New InvalidOperationException("Operation must use an updateable query.", ex)
            Return New InvalidOperationException(LastLine(msg) & " (in: " & sql & ")", ex)
        End Function

        Private Shared Function LastLine(ByVal s As String) As String
            Dim lines As String() = s.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If lines.Length = 0 Then Return s
            Return lines(lines.Length - 1).Trim()
        End Function

        ' ---------------------------------------------------------------- translation

        Friend NotInheritable Class Translation
            Public Sql As String
            ''' <summary>For each ? of Sql in turn, the index of the command's parameter that it takes.</summary>
            Public ParameterOrder As New List(Of Integer)
        End Class

        Private Enum TokKind
            Word
            Str
            Num
            Param
            Name
            Op
        End Enum

        Private NotInheritable Class Tok
            Public Kind As TokKind
            Public Text As String
            Public Space As Boolean
            Public Index As Integer
            ''' <summary>|| made from Jet's &amp;.</summary>
            Public FromAmp As Boolean

            Public Sub New(ByVal kind As TokKind, ByVal text As String, Optional ByVal space As Boolean = True, Optional ByVal index As Integer = -1)
                Me.Kind = kind
                Me.Text = text
                Me.Space = space
                Me.Index = index
            End Sub

            Public Function Is_(ByVal word As String) As Boolean
                Return (Kind = TokKind.Word OrElse Kind = TokKind.Op) AndAlso String.Equals(Text, word, StringComparison.OrdinalIgnoreCase)
            End Function

            ''' <summary>The name without [ ], for comparing names.</summary>
            Public ReadOnly Property Bare As String
                Get
                    If Kind = TokKind.Name Then Return Text.Substring(1, Text.Length - 2)
                    Return Text
                End Get
            End Property
        End Class

        Private Shared ReadOnly Cache As New Dictionary(Of String, Translation)
        Private Shared ReadOnly GuidLiteral As New Regex("\G\{\s*guid\s*\{\s*([0-9a-fA-F]{8}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{12})\s*\}\s*\}|\G\{([0-9a-fA-F]{8}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{12})\}", RegexOptions.IgnoreCase)

        ''' <summary>The SQLite text of a command in the given dialect (JET, VFP, SQL or MYSQL).</summary>
        Friend Shared Function Translate(ByVal sql As String, ByVal dialect As String) As Translation
            Dim key As String = dialect & ChrW(0) & sql
            SyncLock Cache
                Dim hit As Translation = Nothing
                If Cache.TryGetValue(key, hit) Then Return hit
            End SyncLock
            Dim toks As List(Of Tok) = Tokenize(sql, dialect)
            Dim result As New List(Of Tok)
            ' Statement by statement (split at ; outside parentheses).
            Dim stmt As New List(Of Tok)
            Dim depth As Integer = 0
            For Each t As Tok In toks
                If t.Kind = TokKind.Op AndAlso t.Text = "(" Then depth += 1
                If t.Kind = TokKind.Op AndAlso t.Text = ")" Then depth -= 1
                If t.Kind = TokKind.Op AndAlso t.Text = ";" AndAlso depth <= 0 Then
                    result.AddRange(Statement(stmt, dialect))
                    result.Add(t)
                    stmt = New List(Of Tok)
                    depth = 0
                Else
                    stmt.Add(t)
                End If
            Next
            result.AddRange(Statement(stmt, dialect))
            Dim tr As New Translation()
            Dim sb As New StringBuilder()
            For Each t As Tok In result
                If t.Space AndAlso sb.Length > 0 Then sb.Append(" "c)
                If t.Kind = TokKind.Param Then
                    sb.Append("?"c)
                    tr.ParameterOrder.Add(t.Index)
                Else
                    sb.Append(t.Text)
                End If
            Next
            tr.Sql = sb.ToString()
            SyncLock Cache
                If Cache.Count > 5000 Then Cache.Clear()
                Cache(key) = tr
            End SyncLock
            Return tr
        End Function

        Private Shared ReadOnly JetFunctions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"IIF", "iif"}, {"FORMAT", "JETFORMAT"}, {"DATEVALUE", "JETDATEVALUE"}, {"YEAR", "JETYEAR"}, {"MONTH", "JETMONTH"},
            {"DAY", "JETDAY"}, {"CSTR", "JETCSTR"}, {"NOW", "JETNOW"}, {"DATE", "JETDATE"}, {"ROUND", "JETROUND"},
            {"DSUM", "JETDSUM"}, {"UCASE", "upper"}, {"LCASE", "lower"}, {"LEN", "length"}, {"MID", "substr"},
            {"LEFT", "JETLEFT"}, {"RIGHT", "JETRIGHT"}, {"NZ", "JETNZ"}, {"ISNULL", "JETISNULL"}, {"TRIM", "trim"},
            {"LTRIM", "ltrim"}, {"RTRIM", "rtrim"}, {"INSTR", "instr"}}
        Private Shared ReadOnly SqlFunctions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"GETDATE", "JETNOW"}, {"ISNULL", "ifnull"}, {"LEN", "length"}, {"YEAR", "JETYEAR"}, {"MONTH", "JETMONTH"},
            {"DAY", "JETDAY"}, {"ROUND", "JETROUND"}, {"UCASE", "upper"}, {"LCASE", "lower"}, {"NOW", "JETNOW"}, {"NEWID", "JETNEWID"}}
        Private Shared ReadOnly IsoDateTime As New Regex("^\d{4}-\d{2}-\d{2}T\d{2}:\d{2}:\d{2}$")

        Private Shared Function Tokenize(ByVal sql As String, ByVal dialect As String) As List(Of Tok)
            Dim toks As New List(Of Tok)
            Dim jet As Boolean = dialect = "JET" OrElse dialect = "VFP"
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            Dim space As Boolean = False
            Dim paramCount As Integer = 0
            While i < n
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    space = True
                    i += 1
                    Continue While
                End If
                Dim start As Integer = i
                If c = "'"c OrElse (c = """"c AndAlso jet) Then
                    Dim sb As New StringBuilder()
                    i += 1
                    While i < n
                        If sql(i) = c Then
                            If i + 1 < n AndAlso sql(i + 1) = c Then
                                sb.Append(c)
                                i += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(sql(i))
                        i += 1
                    End While
                    i += 1
                    If Not jet AndAlso IsoDateTime.IsMatch(sb.ToString()) Then sb.Replace("T", " ")
                    ' Every quoted literal that looks like a GUID, braced or not, is rewritten by
                    ' StoredText into lowercase braced form, even when it is headed for a text
                    ' column. Jet stores text in a Text field exactly as it was written.
                    toks.Add(New Tok(TokKind.Str, Quote(StoredText(sb.ToString())), space))
                ElseIf c = "["c OrElse c = "`"c OrElse c = """"c Then
                    Dim close As Char = If(c = "["c, "]"c, c)
                    Dim e As Integer = sql.IndexOf(close, i + 1)
                    If e < 0 Then e = n - 1
                    toks.Add(New Tok(TokKind.Name, "[" & sql.Substring(i + 1, e - i - 1) & "]", space))
                    i = e + 1
                ElseIf c = "#"c AndAlso jet Then
                    Dim e As Integer = sql.IndexOf("#"c, i + 1)
                    If e < 0 Then e = n
                    Dim content As String = sql.Substring(i + 1, Math.Max(0, e - i - 1))
                    Dim d As DateTime
                    If TryParseDate(content, d) Then
                        toks.Add(New Tok(TokKind.Str, "'" & DateText(d) & "'", space))
                    Else
                        ' The text between the # signs that does not parse as a date becomes an
                        ' ordinary text literal here. Jet instead rejects an invalid #...# date
                        ' literal with a syntax error.
                        toks.Add(New Tok(TokKind.Str, Quote(content), space))
                    End If
                    i = e + 1
                ElseIf c = "{"c AndAlso GuidLiteral.Match(sql, i).Success Then
                    Dim m As Match = GuidLiteral.Match(sql, i)
                    Dim g As String = If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value)
                    toks.Add(New Tok(TokKind.Str, "'" & GuidText(New Guid(g)) & "'", space))
                    i += m.Length
                ElseIf c = "?"c Then
                    toks.Add(New Tok(TokKind.Param, "?", space, paramCount))
                    paramCount += 1
                    i += 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1)) AndAlso Not (toks.Count > 0 AndAlso Not space AndAlso (toks(toks.Count - 1).Kind = TokKind.Word OrElse toks(toks.Count - 1).Kind = TokKind.Name))) Then
                    i += 1
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                        i += 1
                    End While
                    If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(sql(i + 2)))) Then
                        i += 2
                        While i < n AndAlso Char.IsDigit(sql(i))
                            i += 1
                        End While
                    End If
                    If i < n AndAlso (Char.IsLetter(sql(i)) OrElse sql(i) = "_"c) Then
                        ' A name that begins with a digit.
                        While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c)
                            i += 1
                        End While
                        toks.Add(New Tok(TokKind.Word, sql.Substring(start, i - start), space))
                    Else
                        toks.Add(New Tok(TokKind.Num, sql.Substring(start, i - start), space))
                    End If
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "$"c Then
                    i += 1
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "$"c)
                        i += 1
                    End While
                    Dim w As String = sql.Substring(start, i - start)
                    If (w = "N" OrElse w = "n") AndAlso i < n AndAlso sql(i) = "'"c Then
                        ' N'...' (Unicode text in T-SQL) is plain text here.
                        Continue While
                    End If
                    toks.Add(New Tok(TokKind.Word, w, space))
                Else
                    Dim two As String = If(i + 1 < n, sql.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "||" Then
                        toks.Add(New Tok(TokKind.Op, two, space))
                        i += 2
                    Else
                        toks.Add(New Tok(TokKind.Op, c.ToString(), space))
                        i += 1
                    End If
                End If
                space = False
            End While

            ' Token by token: literals, operators, function names.
            Dim funcs As Dictionary(Of String, String) = If(jet, JetFunctions, SqlFunctions)
            Dim out As New List(Of Tok)
            For k As Integer = 0 To toks.Count - 1
                Dim t As Tok = toks(k)
                Dim nextTok As Tok = If(k + 1 < toks.Count, toks(k + 1), Nothing)
                Dim prevTok As Tok = If(out.Count > 0, out(out.Count - 1), Nothing)
                Dim isCall As Boolean = nextTok IsNot Nothing AndAlso nextTok.Is_("(")
                Dim qualified As Boolean = prevTok IsNot Nothing AndAlso prevTok.Is_(".")
                If t.Kind = TokKind.Word AndAlso Not qualified Then
                    Dim mapped As String = Nothing
                    If isCall AndAlso funcs.TryGetValue(t.Text, mapped) Then
                        t.Text = mapped
                    ElseIf jet AndAlso Not isCall AndAlso (t.Is_("TRUE") OrElse t.Is_("FALSE")) AndAlso Not (nextTok IsNot Nothing AndAlso nextTok.Is_(".")) Then
                        t = New Tok(TokKind.Num, If(t.Is_("TRUE"), "-1", "0"), t.Space)
                    ElseIf t.Is_("DISTINCTROW") Then
                        ' DISTINCTROW is simply dropped, so a join can return duplicate rows here.
                        ' Jet's DISTINCTROW removes rows that come from the same source record.
                        Continue For
                    ElseIf Not jet AndAlso t.Is_("@@VERSION") Then
                        ' @@VERSION yields one fixed text on every connection. SQL Server reports
                        ' the version of the server that is actually running.
                        t = New Tok(TokKind.Str, "'Microsoft SQL Server 2005 - 9.00 (stand-in over SQLite)'", t.Space)
                    End If
                ElseIf Not jet AndAlso t.Is_("+") AndAlso ((prevTok IsNot Nothing AndAlso prevTok.Kind = TokKind.Str) OrElse (nextTok IsNot Nothing AndAlso nextTok.Kind = TokKind.Str)) Then
                    ' T-SQL's + next to a text literal joins text.
                    t = New Tok(TokKind.Op, "||", t.Space)
                ElseIf t.Kind = TokKind.Op AndAlso jet Then
                    If t.Text = "&" Then
                        t = New Tok(TokKind.Op, "||", t.Space)
                        t.FromAmp = True
                    ElseIf t.Text = "/" Then
                        ' Jet divides in floating point whatever the operands' types.
                        out.Add(New Tok(TokKind.Op, "*", t.Space))
                        out.Add(New Tok(TokKind.Num, "1.0"))
                        t = New Tok(TokKind.Op, "/")
                    End If
                End If
                ' The + rewrite above happens only when a neighbouring token is a text literal.
                ' SQL Server also joins two text columns with +, but here that case stays SQLite's
                ' numeric addition.
                out.Add(t)
            Next
            If jet Then out = NullSafeConcat(out)
            ' T-SQL's SET DATEFORMAT has no counterpart.
            If Not jet AndAlso out.Count >= 3 AndAlso out(0).Is_("SET") AndAlso out(1).Is_("DATEFORMAT") Then
                ' SET DATEFORMAT and its argument are removed, so later date text is still read by
                ' TryParseDate's fixed order. In SQL Server, the statement changes how ambiguous
                ' dates such as 03/04 are read for the session.
                out.RemoveRange(0, 3)
                If out.Count > 0 AndAlso out(0).Is_(";") Then out.RemoveAt(0)
            End If
            Return out
        End Function

        Private Shared ReadOnly Stoppers As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            ",", "=", "<>", "<", ">", "<=", ">=", "!=", ";", "AND", "OR", "NOT", "SELECT", "WHERE", "ON", "SET", "THEN", "ELSE",
            "WHEN", "END", "LIKE", "BETWEEN", "IN", "IS", "AS", "FROM", "BY", "HAVING", "DISTINCT", "CASE", "UNION", "ORDER",
            "GROUP", "VALUES", "ALL"}

        Private Shared Function IsStopper(ByVal t As Tok) As Boolean
            Return (t.Kind = TokKind.Op OrElse t.Kind = TokKind.Word) AndAlso Stoppers.Contains(t.Text)
        End Function

        ''' <summary>Jet's a &amp; b treats Null as empty text: each operand of a chain of &amp; becomes IFNULL(operand, '').</summary>
        Private Shared Function NullSafeConcat(ByVal toks As List(Of Tok)) As List(Of Tok)
            Dim i As Integer = 0
            While i < toks.Count
                If Not toks(i).FromAmp Then
                    i += 1
                    Continue While
                End If
                ' The left operand: back to an opening parenthesis, a comma, a comparison or a keyword.
                Dim left As Integer = 0
                Dim depth As Integer = 0
                For k As Integer = i - 1 To 0 Step -1
                    If toks(k).Is_(")") Then
                        depth += 1
                    ElseIf toks(k).Is_("(") Then
                        If depth = 0 Then
                            left = k + 1
                            Exit For
                        End If
                        depth -= 1
                    ElseIf depth = 0 AndAlso IsStopper(toks(k)) Then
                        left = k + 1
                        Exit For
                    End If
                Next
                Dim operands As New List(Of List(Of Tok))
                operands.Add(toks.GetRange(left, i - left))
                Dim amp As Integer = i
                Dim right As Integer = toks.Count - 1
                Do
                    right = toks.Count - 1
                    depth = 0
                    For k As Integer = amp + 1 To toks.Count - 1
                        If toks(k).Is_("(") Then
                            depth += 1
                        ElseIf toks(k).Is_(")") Then
                            If depth = 0 Then
                                right = k - 1
                                Exit For
                            End If
                            depth -= 1
                        ElseIf depth = 0 AndAlso (IsStopper(toks(k)) OrElse toks(k).FromAmp) Then
                            right = k - 1
                            Exit For
                        End If
                    Next
                    operands.Add(toks.GetRange(amp + 1, right - amp))
                    If right + 1 < toks.Count AndAlso toks(right + 1).FromAmp Then
                        amp = right + 1
                    Else
                        Exit Do
                    End If
                Loop
                Dim chain As New List(Of Tok)
                For o As Integer = 0 To operands.Count - 1
                    Dim op As List(Of Tok) = operands(o)
                    If o > 0 Then chain.Add(New Tok(TokKind.Op, "||"))
                    If op.Count = 1 AndAlso (op(0).Kind = TokKind.Str OrElse op(0).Kind = TokKind.Num) Then
                        chain.Add(op(0))
                    Else
                        chain.Add(New Tok(TokKind.Word, "IFNULL", If(op.Count > 0, op(0).Space, True)))
                        chain.Add(New Tok(TokKind.Op, "(", False))
                        chain.AddRange(op)
                        chain.Add(New Tok(TokKind.Op, ",", False))
                        chain.Add(New Tok(TokKind.Str, "''"))
                        chain.Add(New Tok(TokKind.Op, ")", False))
                    End If
                Next
                toks.RemoveRange(left, right - left + 1)
                toks.InsertRange(left, chain)
                i = left + chain.Count
            End While
            Return toks
        End Function

        Private Shared Function Quote(ByVal s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Private Shared Function FindClose(ByVal toks As List(Of Tok), ByVal open As Integer) As Integer
            Dim depth As Integer = 0
            For k As Integer = open To toks.Count - 1
                If toks(k).Kind = TokKind.Op Then
                    If toks(k).Text = "(" Then depth += 1
                    If toks(k).Text = ")" Then
                        depth -= 1
                        If depth = 0 Then Return k
                    End If
                End If
            Next
            Return toks.Count - 1
        End Function

        ''' <summary>Index of the first word w at the depth of start (searching from start), or -1.</summary>
        Private Shared Function FindWord(ByVal toks As List(Of Tok), ByVal w As String, ByVal start As Integer) As Integer
            Dim depth As Integer = 0
            For k As Integer = start To toks.Count - 1
                Dim t As Tok = toks(k)
                If t.Kind = TokKind.Op AndAlso t.Text = "(" Then depth += 1
                If t.Kind = TokKind.Op AndAlso t.Text = ")" Then
                    depth -= 1
                    If depth < 0 Then Return -1
                End If
                If depth = 0 AndAlso t.Kind = TokKind.Word AndAlso t.Is_(w) Then Return k
            Next
            Return -1
        End Function

        Private Shared Function HasJoin(ByVal toks As List(Of Tok), ByVal start As Integer, ByVal stop_ As Integer) As Boolean
            For k As Integer = start To Math.Min(stop_, toks.Count - 1)
                If toks(k).Kind = TokKind.Word AndAlso toks(k).Is_("JOIN") Then Return True
            Next
            Return False
        End Function

        Private Shared Function Statement(ByVal st As List(Of Tok), ByVal dialect As String) As List(Of Tok)
            If st.Count = 0 Then Return st
            If dialect = "SQL" OrElse dialect = "MYSQL" Then st = TSql(st)
            ' x IN ((SELECT ...)): SQLite would take only the first row of the inner (scalar) subquery.
            Dim k As Integer = 0
            While k < st.Count - 3
                If st(k).Is_("IN") AndAlso st(k + 1).Is_("(") AndAlso st(k + 2).Is_("(") AndAlso st(k + 3).Is_("SELECT") Then
                    Dim c As Integer = FindClose(st, k + 2)
                    If c + 1 < st.Count AndAlso st(c + 1).Is_(")") Then
                        st.RemoveAt(c)
                        st.RemoveAt(k + 2)
                    End If
                End If
                k += 1
            End While
            ' SELECT [DISTINCT] TOP n ... -> SELECT [DISTINCT] ... LIMIT n
            k = 0
            While k < st.Count
                If st(k).Is_("SELECT") Then
                    Dim j As Integer = k + 1
                    If j < st.Count AndAlso (st(j).Is_("DISTINCT") OrElse st(j).Is_("ALL")) Then j += 1
                    If j + 1 < st.Count AndAlso st(j).Is_("TOP") AndAlso st(j + 1).Kind = TokKind.Num Then
                        Dim n As String = st(j + 1).Text
                        st.RemoveRange(j, 2)
                        ' PERCENT is discarded and n is kept as a row count. For example, TOP 10
                        ' PERCENT gives ten rows here, where Jet gives ten per cent of the rows.
                        If j < st.Count AndAlso st(j).Is_("PERCENT") Then st.RemoveAt(j)
                        Dim e As Integer = st.Count
                        Dim depth As Integer = 0
                        For m As Integer = k + 1 To st.Count - 1
                            If st(m).Is_("(") Then depth += 1
                            If st(m).Is_(")") Then
                                depth -= 1
                                If depth < 0 Then
                                    e = m
                                    Exit For
                                End If
                            End If
                        Next
                        ' LIMIT stops at exactly n rows. Jet's TOP n also returns any further rows
                        ' that tie with the last one on the ORDER BY values, so it can return more
                        ' than n.
                        st.Insert(e, New Tok(TokKind.Word, "LIMIT"))
                        st.Insert(e + 1, New Tok(TokKind.Num, n))
                    End If
                End If
                k += 1
            End While
            ' Now() - x, Date() - x: dates are stored as text, which SQLite would subtract as numbers.
            k = 0
            While dialect = "JET" AndAlso k + 4 < st.Count
                If (st(k).Is_("JETNOW") OrElse st(k).Is_("JETDATE")) AndAlso st(k + 1).Is_("(") AndAlso st(k + 2).Is_(")") AndAlso st(k + 3).Is_("-") Then
                    ' The operand: a call, a parenthesised expression, or a (qualified) name or value.
                    Dim e As Integer = k + 4
                    If st(e).Is_("(") Then
                        e = FindClose(st, e)
                    ElseIf e + 1 < st.Count AndAlso st(e).Kind = TokKind.Word AndAlso st(e + 1).Is_("(") Then
                        e = FindClose(st, e + 1)
                    Else
                        While e + 2 < st.Count AndAlso st(e + 1).Is_(".")
                            e += 2
                        End While
                    End If
                    Dim days As New List(Of Tok) From {New Tok(TokKind.Word, "JETDAYS", st(k).Space), New Tok(TokKind.Op, "(", False)}
                    days.AddRange(st.GetRange(k, 3))
                    days.Add(New Tok(TokKind.Op, ",", False))
                    days.AddRange(st.GetRange(k + 4, e - k - 3))
                    days.Add(New Tok(TokKind.Op, ")", False))
                    st.RemoveRange(k, e - k + 1)
                    st.InsertRange(k, days)
                End If
                k += 1
            End While
            If st(0).Is_("DELETE") Then Return Delete(st)
            If st(0).Is_("UPDATE") Then Return Update(st)
            Return st
        End Function

        ''' <summary>The T-SQL statements and forms that SQLite lacks (see the header).</summary>
        Private Shared Function TSql(ByVal st As List(Of Tok)) As List(Of Tok)
            Dim noOp As List(Of Tok) = Tokenize("SELECT 0 WHERE 0", "SQL")
            If st.Count > 1 AndAlso st(0).Is_("CREATE") AndAlso st(1).Is_("USER") Then Return noOp
            If st.Count > 1 AndAlso st(0).Is_("EXEC") AndAlso st(1).Is_("sp_addrolemember") Then Return noOp
            If st.Count > 5 AndAlso st(0).Is_("CREATE") AndAlso st(1).Is_("LOGIN") AndAlso st(3).Is_("WITH") AndAlso st(4).Is_("PASSWORD") Then
                Dim r As List(Of Tok) = Tokenize("INSERT INTO master.syslogins (name, password) VALUES (" & Quote(st(2).Bare) & ", ?)", "SQL")
                r(r.Count - 2) = st(6)
                Return r
            End If
            If st.Count = 5 AndAlso st(0).Is_("EXEC") AndAlso st(1).Is_("sp_password") Then
                ' sp_password @old, @new: the connection's own login.
                Dim r As List(Of Tok) = Tokenize("UPDATE master.syslogins SET password = ? WHERE name = (SELECT name FROM temp.suser) COLLATE NOCASE AND password = ?", "SQL")
                ' Only the five-token form EXEC sp_password old, new is handled, and it always
                ' targets the current login. A wrong old password matches no row, and the UPDATE
                ' silently changes nothing. SQL Server raises an error when the old password is
                ' wrong.
                r(7) = st(4)
                r(r.Count - 1) = st(2)
                Return r
            End If
            ' CREATE VIEW v AS (SELECT ...): SQLite takes the SELECT without its parentheses.
            If st.Count > 5 AndAlso st(0).Is_("CREATE") AndAlso st(1).Is_("VIEW") AndAlso st(3).Is_("AS") AndAlso st(4).Is_("(") AndAlso FindClose(st, 4) = st.Count - 1 Then
                st.RemoveAt(st.Count - 1)
                st.RemoveAt(4)
            End If
            ' CONVERT(type, x) -> CAST(x AS type)
            Dim k As Integer = 0
            While k < st.Count - 1
                If st(k).Is_("CONVERT") AndAlso st(k + 1).Is_("(") Then
                    Dim c As Integer = FindClose(st, k + 1)
                    Dim comma As Integer = FindComma(st, k + 2)
                    If comma > 0 AndAlso comma < c Then
                        Dim typeToks As List(Of Tok) = st.GetRange(k + 2, comma - k - 2)
                        typeToks(0) = New Tok(typeToks(0).Kind, typeToks(0).Text)
                        Dim comma2 As Integer = FindComma(st, comma + 1)
                        ' A third CONVERT argument (a style) is cut off and only the first two are
                        ' used. SQL Server uses the style to choose the text form of a date or
                        ' number, so styled conversions lose that formatting here.
                        Dim e As Integer = If(comma2 > 0 AndAlso comma2 < c, comma2, c)
                        Dim expr As List(Of Tok) = st.GetRange(comma + 1, e - comma - 1)
                        st.RemoveRange(k + 2, c - k - 2)
                        st(k) = New Tok(TokKind.Word, "CAST", st(k).Space)
                        st.InsertRange(k + 2, expr)
                        st.Insert(k + 2 + expr.Count, New Tok(TokKind.Word, "AS"))
                        st.InsertRange(k + 3 + expr.Count, typeToks)
                    End If
                End If
                k += 1
            End While
            Return st
        End Function

        ''' <summary>Index of the first comma at the depth of start (searching from start), or -1.</summary>
        Private Shared Function FindComma(ByVal toks As List(Of Tok), ByVal start As Integer) As Integer
            Dim depth As Integer = 0
            For k As Integer = start To toks.Count - 1
                If toks(k).Is_("(") Then depth += 1
                If toks(k).Is_(")") Then depth -= 1
                If depth < 0 Then Return -1
                If depth = 0 AndAlso toks(k).Is_(",") Then Return k
            Next
            Return -1
        End Function

        ''' <summary>DELETE * FROM T, DELETE T.* FROM T, DELETE T.* FROM A JOIN T ... (Jet) in SQLite's form.</summary>
        Private Shared Function Delete(ByVal st As List(Of Tok)) As List(Of Tok)
            If st.Count > 2 AndAlso st(1).Is_("*") Then
                st.RemoveAt(1)
                Return st
            End If
            If st.Count > 4 AndAlso (st(1).Kind = TokKind.Word OrElse st(1).Kind = TokKind.Name) AndAlso st(2).Is_(".") AndAlso st(3).Is_("*") AndAlso st(4).Is_("FROM") Then
                Dim target As Tok = st(1)
                st.RemoveRange(1, 3)
                If Not HasJoin(st, 2, st.Count - 1) Then Return st
                Dim table As String = TableOf(st, 2, st.Count - 1, target.Bare)
                Dim r As New List(Of Tok)
                r.Add(New Tok(TokKind.Word, "DELETE", False))
                r.Add(New Tok(TokKind.Word, "FROM"))
                r.Add(New Tok(TokKind.Name, "[" & table & "]"))
                r.Add(New Tok(TokKind.Word, "WHERE"))
                r.Add(New Tok(TokKind.Word, "rowid"))
                r.Add(New Tok(TokKind.Word, "IN"))
                r.Add(New Tok(TokKind.Op, "("))
                r.Add(New Tok(TokKind.Word, "SELECT", False))
                r.Add(New Tok(TokKind.Name, "[" & target.Bare & "]"))
                r.Add(New Tok(TokKind.Op, ".", False))
                r.Add(New Tok(TokKind.Word, "rowid", False))
                For m As Integer = 1 To st.Count - 1
                    r.Add(st(m))
                Next
                r.Add(New Tok(TokKind.Op, ")", False))
                Return r
            End If
            Return st
        End Function

        ''' <summary>The table that name (a table or an alias) stands for in the FROM part st(start..stop_).</summary>
        Private Shared Function TableOf(ByVal st As List(Of Tok), ByVal start As Integer, ByVal stop_ As Integer, ByVal name As String) As String
            Dim pos As Integer = TablePosition(st, start, stop_, name)
            If pos < 0 Then Return name
            Return st(pos).Bare
        End Function

        ''' <summary>Where the table that name stands for is in st(start..stop_), or -1.</summary>
        Private Shared Function TablePosition(ByVal st As List(Of Tok), ByVal start As Integer, ByVal stop_ As Integer, ByVal name As String) As Integer
            For m As Integer = start To stop_
                Dim t As Tok = st(m)
                If t.Kind <> TokKind.Word AndAlso t.Kind <> TokKind.Name Then Continue For
                Dim prev As Tok = If(m > start, st(m - 1), Nothing)
                If prev IsNot Nothing AndAlso Not (prev.Is_("JOIN") OrElse prev.Is_("(") OrElse prev.Is_("FROM") OrElse prev.Is_(",") OrElse prev.Is_("UPDATE")) Then Continue For
                If m + 1 <= stop_ AndAlso st(m + 1).Is_(".") Then Continue For
                If String.Equals(t.Bare, name, StringComparison.OrdinalIgnoreCase) Then Return m
                Dim a As Integer = m + 1
                If a <= stop_ AndAlso st(a).Is_("AS") Then a += 1
                If a <= stop_ AndAlso (st(a).Kind = TokKind.Word OrElse st(a).Kind = TokKind.Name) AndAlso String.Equals(st(a).Bare, name, StringComparison.OrdinalIgnoreCase) Then Return m
            Next
            Return -1
        End Function

        ''' <summary>UPDATE with qualified SET targets, and Jet's UPDATE A JOIN B ON ... SET B.x = e WHERE w, as
        ''' UPDATE B SET x = (SELECT e FROM A JOIN B AS __t ON ... WHERE __t.rowid = B.rowid)
        ''' WHERE rowid IN (SELECT __t.rowid FROM A JOIN B AS __t ON ... WHERE w).</summary>
        Private Shared Function Update(ByVal st As List(Of Tok)) As List(Of Tok)
            Dim setAt As Integer = FindWord(st, "SET", 1)
            If setAt < 0 Then Return st
            Dim whereAt As Integer = FindWord(st, "WHERE", setAt + 1)
            Dim endSet As Integer = If(whereAt < 0, st.Count, whereAt)
            ' The SET assignments, their targets unqualified.
            Dim qualifier As String = Nothing
            Dim targets As New List(Of Tok)
            Dim values As New List(Of List(Of Tok))
            Dim m As Integer = setAt + 1
            Dim depth As Integer = 0
            Dim atTarget As Boolean = True
            While m < endSet
                Dim t As Tok = st(m)
                If atTarget Then
                    If m + 2 < endSet AndAlso (t.Kind = TokKind.Word OrElse t.Kind = TokKind.Name) AndAlso st(m + 1).Is_(".") AndAlso (st(m + 2).Kind = TokKind.Word OrElse st(m + 2).Kind = TokKind.Name) Then
                        If qualifier Is Nothing Then qualifier = t.Bare
                        targets.Add(New Tok(st(m + 2).Kind, st(m + 2).Text, t.Space))
                        m += 3
                    Else
                        targets.Add(t)
                        m += 1
                    End If
                    If m < endSet AndAlso st(m).Is_("=") Then m += 1
                    values.Add(New List(Of Tok))
                    atTarget = False
                    Continue While
                End If
                If t.Is_("(") Then depth += 1
                If t.Is_(")") Then depth -= 1
                If depth = 0 AndAlso t.Is_(",") Then
                    atTarget = True
                Else
                    values(values.Count - 1).Add(t)
                End If
                m += 1
            End While
            Dim tableRef As List(Of Tok) = st.GetRange(1, setAt - 1)
            Dim result As New List(Of Tok)
            If Not HasJoin(tableRef, 0, tableRef.Count - 1) OrElse qualifier Is Nothing Then
                result.AddRange(st.GetRange(0, setAt + 1))
                For a As Integer = 0 To targets.Count - 1
                    If a > 0 Then result.Add(New Tok(TokKind.Op, ",", False))
                    result.Add(targets(a))
                    result.Add(New Tok(TokKind.Op, "="))
                    result.AddRange(values(a))
                Next
                If whereAt >= 0 Then result.AddRange(st.GetRange(whereAt, st.Count - whereAt))
                Return result
            End If
            Dim pos As Integer = TablePosition(tableRef, 0, tableRef.Count - 1, qualifier)
            If pos < 0 Then Return st
            Dim table As String = tableRef(pos).Bare
            Dim aliasEnd As Integer = pos
            If pos + 2 < tableRef.Count AndAlso tableRef(pos + 1).Is_("AS") Then
                aliasEnd = pos + 2
            ElseIf pos + 1 < tableRef.Count AndAlso (tableRef(pos + 1).Kind = TokKind.Word OrElse tableRef(pos + 1).Kind = TokKind.Name) AndAlso Not IsJoinWord(tableRef(pos + 1)) Then
                aliasEnd = pos + 1
            End If
            Dim spaceBefore As Boolean = tableRef(pos).Space
            tableRef.RemoveRange(pos, aliasEnd - pos + 1)
            tableRef.InsertRange(pos, {New Tok(TokKind.Name, "[" & table & "]", spaceBefore), New Tok(TokKind.Word, "AS"), New Tok(TokKind.Word, "__t")})
            Dim names As String() = {qualifier, table}
            Rename(tableRef, names, pos + 3)
            result.Add(New Tok(TokKind.Word, "UPDATE", False))
            result.Add(New Tok(TokKind.Name, "[" & table & "]"))
            result.Add(New Tok(TokKind.Word, "SET"))
            For a As Integer = 0 To targets.Count - 1
                If a > 0 Then result.Add(New Tok(TokKind.Op, ",", False))
                result.Add(targets(a))
                result.Add(New Tok(TokKind.Op, "="))
                result.Add(New Tok(TokKind.Op, "("))
                result.Add(New Tok(TokKind.Word, "SELECT", False))
                Rename(values(a), names, 0)
                result.AddRange(values(a))
                result.Add(New Tok(TokKind.Word, "FROM"))
                result.AddRange(tableRef)
                result.Add(New Tok(TokKind.Word, "WHERE"))
                result.Add(New Tok(TokKind.Word, "__t"))
                result.Add(New Tok(TokKind.Op, ".", False))
                result.Add(New Tok(TokKind.Word, "rowid", False))
                result.Add(New Tok(TokKind.Op, "="))
                result.Add(New Tok(TokKind.Name, "[" & table & "]"))
                result.Add(New Tok(TokKind.Op, ".", False))
                result.Add(New Tok(TokKind.Word, "rowid", False))
                result.Add(New Tok(TokKind.Op, ")", False))
            Next
            result.Add(New Tok(TokKind.Word, "WHERE"))
            result.Add(New Tok(TokKind.Word, "rowid"))
            result.Add(New Tok(TokKind.Word, "IN"))
            result.Add(New Tok(TokKind.Op, "("))
            result.Add(New Tok(TokKind.Word, "SELECT", False))
            result.Add(New Tok(TokKind.Word, "__t"))
            result.Add(New Tok(TokKind.Op, ".", False))
            result.Add(New Tok(TokKind.Word, "rowid", False))
            result.Add(New Tok(TokKind.Word, "FROM"))
            result.AddRange(tableRef)
            If whereAt >= 0 Then
                Dim w As List(Of Tok) = st.GetRange(whereAt, st.Count - whereAt)
                Rename(w, names, 0)
                result.AddRange(w)
            End If
            result.Add(New Tok(TokKind.Op, ")", False))
            Return result
        End Function

        Private Shared Function IsJoinWord(ByVal t As Tok) As Boolean
            For Each w As String In {"INNER", "LEFT", "RIGHT", "OUTER", "JOIN", "ON", "FULL", "CROSS"}
                If t.Is_(w) Then Return True
            Next
            Return False
        End Function

        ''' <summary>Qualifiers name. (any of names) become __t. from index start on.</summary>
        Private Shared Sub Rename(ByVal toks As List(Of Tok), ByVal names As String(), ByVal start As Integer)
            For m As Integer = start To toks.Count - 2
                Dim t As Tok = toks(m)
                If (t.Kind = TokKind.Word OrElse t.Kind = TokKind.Name) AndAlso toks(m + 1).Is_(".") AndAlso Not (m > 0 AndAlso toks(m - 1).Is_(".")) Then
                    For Each nm As String In names
                        If String.Equals(t.Bare, nm, StringComparison.OrdinalIgnoreCase) Then
                            toks(m) = New Tok(TokKind.Word, "__t", t.Space)
                            Exit For
                        End If
                    Next
                End If
            Next
        End Sub

        ' ---------------------------------------------------------------- Jet functions

        ' The connection of the command being run, for DSum. Every assembly that compiles this source registers its own
        ' functions under the same names, and a connection runs whichever it bound last: the connection is therefore kept
        ' in a named slot of the thread, which all of them share.
        Friend Shared Property CurrentConnection As SqliteConnection
            Get
                Return CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("JetSql.CurrentConnection")), SqliteConnection)
            End Get
            Set(ByVal value As SqliteConnection)
                Threading.Thread.SetData(Threading.Thread.GetNamedDataSlot("JetSql.CurrentConnection"), value)
            End Set
        End Property
        Private Shared _registered As Boolean

        Friend Shared Sub RegisterFunctions()
            If _registered Then Return
            SyncLock Cache
                If _registered Then Return
                For Each t As Type In {GetType(JetFormat), GetType(JetDateValue), GetType(JetYear), GetType(JetMonth), GetType(JetDay), GetType(JetCStr), GetType(JetNow), GetType(JetDate), GetType(JetDays), GetType(JetRound), GetType(JetDSum), GetType(JetLeft), GetType(JetRight), GetType(JetNz), GetType(JetIsNull), GetType(JetNewId)}
                    SqliteFunction.RegisterFunction(t)
                Next
                _registered = True
            End SyncLock
        End Sub

        Friend Shared Function ArgDate(ByVal v As Object, ByRef d As DateTime) As Boolean
            If v Is Nothing OrElse Convert.IsDBNull(v) Then Return False
            If TypeOf v Is DateTime Then
                d = CDate(v)
                Return True
            End If
            If TypeOf v Is String Then Return TryParseDate(CStr(v), d)
            Try
                d = DateTime.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Friend Shared Function ArgNumber(ByVal v As Object, ByRef x As Double) As Boolean
            If v Is Nothing OrElse Convert.IsDBNull(v) Then Return False
            If TypeOf v Is String Then Return Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, x)
            If TypeOf v Is Byte() Then Return False
            x = Convert.ToDouble(v, CultureInfo.InvariantCulture)
            Return True
        End Function
    End Class

    ''' <summary>Jet's Format(value, format) for the numeric and date formats the SQL uses.</summary>
    <SqliteFunction(Name:="JETFORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If Convert.IsDBNull(args(0)) Then Return DBNull.Value
            Dim fmt As String = If(Convert.IsDBNull(args(1)), "", CStr(args(1)))
            Dim x As Double
            If JetSql.ArgNumber(args(0), x) Then
                ' A pure 0 # . , % pattern is formatted with the invariant culture, so the decimal
                ' separator is always a point. Jet's Format follows the machine's regional
                ' settings.
                If Regex.IsMatch(fmt, "^[0#.,%]+$") Then Return x.ToString(fmt, CultureInfo.InvariantCulture)
                Return Microsoft.VisualBasic.Strings.Format(x, fmt)
            End If
            Dim d As DateTime
            If JetSql.ArgDate(args(0), d) Then Return Microsoft.VisualBasic.Strings.Format(d, fmt)
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Jet's DateValue: the date (no time) that a text names, in the storage form.</summary>
    <SqliteFunction(Name:="JETDATEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDateValue
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Dim d As DateTime
            If Not JetSql.ArgDate(args(0), d) Then Return DBNull.Value
            ' The result is storage text (time 00:00:00) rather than a date value. Jet's DateValue
            ' returns a Date, but here comparisons work on the text form.
            Return JetSql.DateText(d.Date)
        End Function
    End Class

    <SqliteFunction(Name:="JETYEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetYear
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Dim d As DateTime
            If Not JetSql.ArgDate(args(0), d) Then Return DBNull.Value
            Return CLng(d.Year)
        End Function
    End Class

    <SqliteFunction(Name:="JETMONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetMonth
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Dim d As DateTime
            If Not JetSql.ArgDate(args(0), d) Then Return DBNull.Value
            Return CLng(d.Month)
        End Function
    End Class

    <SqliteFunction(Name:="JETDAY", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDay
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Dim d As DateTime
            If Not JetSql.ArgDate(args(0), d) Then Return DBNull.Value
            Return CLng(d.Day)
        End Function
    End Class

    <SqliteFunction(Name:="JETCSTR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If Convert.IsDBNull(args(0)) Then Return DBNull.Value
            If TypeOf args(0) Is Double Then Return CStr(CDbl(args(0)))
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture)
        End Function
    End Class

    <SqliteFunction(Name:="JETNOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetNow
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            ' Jet's Now() and T-SQL's GETDATE() both map here. They give text to the whole second,
            ' not a date/time value. SQL Server's GETDATE also carries fractions of a second.
            Return JetSql.DateText(DateTime.Now)
        End Function
    End Class

    ''' <summary>Jet's date - x: the days (with their fraction) between two dates, or the date x days before.</summary>
    <SqliteFunction(Name:="JETDAYS", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDays
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Dim d, e As DateTime
            Dim x As Double
            If Not JetSql.ArgDate(args(0), d) Then Return DBNull.Value
            If (TypeOf args(1) Is String OrElse TypeOf args(1) Is DateTime) AndAlso JetSql.ArgDate(args(1), e) Then Return (d - e).TotalDays
            If JetSql.ArgNumber(args(1), x) Then Return JetSql.DateText(d.AddDays(-x))
            Return DBNull.Value
        End Function
    End Class

    <SqliteFunction(Name:="JETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            ' Date() gives today's storage text with a 00:00:00 time. Jet's Date() returns a Date
            ' value.
            Return JetSql.DateText(DateTime.Today)
        End Function
    End Class

    ''' <summary>Jet's Round: to even, as VB's.</summary>
    <SqliteFunction(Name:="JETROUND", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetRound
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Dim x As Double
            If args.Length = 0 OrElse Not JetSql.ArgNumber(args(0), x) Then Return DBNull.Value
            Dim digits As Double = 0
            If args.Length > 1 Then JetSql.ArgNumber(args(1), digits)
            Return Math.Round(x, CInt(digits), MidpointRounding.ToEven)
        End Function
    End Class

    ''' <summary>Jet's DSum(expression, domain, criteria): the criteria text is Jet SQL, built per row.</summary>
    <SqliteFunction(Name:="JETDSUM", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDSum
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            ' When no connection has been stored in CurrentConnection on this thread, DSum yields
            ' Null without querying anything. Access always evaluates the sum against its own
            ' database.
            If args.Length < 2 OrElse JetSql.CurrentConnection Is Nothing Then Return DBNull.Value
            If args.Length > 2 AndAlso Convert.IsDBNull(args(2)) Then Return DBNull.Value
            Dim sql As String = "SELECT Sum(" & CStr(args(0)) & ") FROM " & CStr(args(1))
            If args.Length > 2 AndAlso Not Convert.IsDBNull(args(2)) AndAlso CStr(args(2)).Trim() <> "" Then sql &= " WHERE " & CStr(args(2))
            Using cmd As SqliteCommand = JetSql.CurrentConnection.CreateCommand()
                cmd.CommandText = JetSql.Translate(sql, "JET").Sql
                Return If(cmd.ExecuteScalar(), DBNull.Value)
            End Using
        End Function
    End Class

    <SqliteFunction(Name:="JETLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If Convert.IsDBNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Left(Convert.ToString(args(0), CultureInfo.InvariantCulture), CInt(args(1)))
        End Function
    End Class

    <SqliteFunction(Name:="JETRIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetRight
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If Convert.IsDBNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Right(Convert.ToString(args(0), CultureInfo.InvariantCulture), CInt(args(1)))
        End Function
    End Class

    <SqliteFunction(Name:="JETNZ", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetNz
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If Not Convert.IsDBNull(args(0)) Then Return args(0)
            If args.Length > 1 Then Return args(1)
            Return ""
        End Function
    End Class

    ''' <summary>T-SQL's NEWID(): a new GUID in the storage form.</summary>
    <SqliteFunction(Name:="JETNEWID", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetNewId
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            ' NEWID() returns braced lowercase text. SQL Server returns a uniqueidentifier value,
            ' which reads back without braces and in uppercase.
            Return JetSql.GuidText(Guid.NewGuid())
        End Function
    End Class

    ''' <summary>Jet's IsNull(x): -1 or 0 (with two arguments, T-SQL's ISNULL(x, y)).</summary>
    <SqliteFunction(Name:="JETISNULL", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetIsNull
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If args.Length > 1 Then Return If(Convert.IsDBNull(args(0)), args(1), args(0))
            Return If(Convert.IsDBNull(args(0)), -1L, 0L)
        End Function
    End Class

End Namespace
