' Copies labor codes and expense codes from a source connection into a BillQuick database's
' Activity and Expense tables. Each method reads all its source rows into a DataTable and then
' handles each row the same way. It turns the code into a "sub:detail" key, with each part capped
' at 15 characters. It cuts descriptions to 50 characters, maps the inactive flag to 0 or -1, and
' runs one INSERT per row on the target connection. Both methods update the shared progress form
' and check its CancelStatus on every row; a confirmed cancel sets GlbProc.CancelPressed and
' returns, and rows already inserted stay in place.
Imports VB = Microsoft.VisualBasic
Namespace BQItems
Public Class clsBQItems
    'Format the activity codes according to billquick rules.
    Public Sub GetActivities(ByRef BQConn As OleDb.OleDbConnection, ByRef W2Conn As OleDb.OleDbConnection, ByRef objProg As frmProgess)
        ' Per-row values are kept as strings because each one goes to gf_AppendSQLInsertString
        ' with a type tag that decides how it is written into the SQL.
        Dim ActivityCode, ActivitySub, ActivityBillable, sDescription, sDetail As String
        Dim dt As DataTable
        Dim iLoop As Int32
        Dim CreateDate, isActive
        Dim curCost, curBillRate As String
        Try
            objProg.lblProgress.Text = "Processing Activities..."
            System.Windows.Forms.Application.DoEvents()
            Dim t As DateTime = Now
            Dim cnt, ilimit As Integer
            Dim Select_Query As String
            ilimit = 0
            ' DISTINCT covers code, description and inactive flag together, so one code seen with
            ' two different descriptions or flags gives two rows, and so two INSERTs with the same
            ' ActivityID value.
            Select_Query = "SELECT  Distinct claborcode,CLABORDESC,LINACTIVE FROM bmlcode ORDER BY CLABORCODE, LINACTIVE;"
            dt = GlbProc.gf_GetDataTable(W2Conn, Select_Query, 0, 5000, 800000, True)
            cnt = dt.Rows.Count
            objProg.prgBar.Maximum = cnt
            For iLoop = 0 To cnt - 1
                Try
                    ' The check runs before each row. Answering No clears CancelStatus so the
                    ' prompt stays away until cancel is pressed again, and the current row is
                    ' still processed.
                    If objProg.CancelStatus > 0 Then
                        If VB.MsgBox("Are you sure you want to cancel?", VB.MsgBoxStyle.Question + VB.MsgBoxStyle.YesNo, "Confirmation") = VB.MsgBoxResult.Yes Then
                            GlbProc.CancelPressed = True
                            Exit Sub
                        Else : objProg.CancelStatus = 0
                        End If
                    End If
                    ' Every field is reset so that, if reading a row fails partway, the log and
                    ' the INSERT never carry values left over from the previous row.
                    ActivityCode = ""
                    ActivitySub = ""
                    ActivityBillable = ""
                    sDescription = ""
                    curCost = "0"
                    curBillRate = "0"
                    isActive = "0"
                    CreateDate = ""
                    sDetail = ""
                    objProg.lblProgress.Text = "Processing Activity  " & GlbProc.gf_CalcTimeLeft(t, iLoop, cnt)
                    objProg.prgBar.Value = iLoop
                    ' DoEvents lets the progress form repaint and register a cancel click while
                    ' this loop runs on the UI thread.
                    System.Windows.Forms.Application.DoEvents()

                    ' Appending "" turns a null column value into an empty string, so the Trim and
                    ' Length calls that follow still work.
                    ActivityCode = dt.Rows(iLoop).Item("CLABORCODE") & ""
                    ActivityCode = ActivityCode.Trim
                    ' Codes longer than 15 characters are split. "ABCDEFGHIJKLMNOPQR" (18
                    ' characters) gives ActivitySub "ABCDEFGHIJKLMNO", sDetail "PQR" and
                    ' ActivityCode "ABCDEFGHIJKLMNO:PQR", and characters past the 30th are
                    ' dropped. A short code "DES" becomes "DES:" with an empty detail.
                    If ActivityCode.Length > 15 Then
                        ActivitySub = ActivityCode.Substring(0, 15)
                        sDetail = ActivityCode.Substring(15)
                        If sDetail.Length > 15 Then
                            sDetail = sDetail.Substring(0, 15)
                        End If
                        ActivityCode = ActivitySub & ":" & sDetail
                    Else
                        ActivitySub = ActivityCode
                        ActivityCode = ActivityCode & ":"
                    End If

                    ' Every activity is inserted as billable (-1), whatever the source row holds.
                    ActivityBillable = "-1"

                    sDescription = dt.Rows(iLoop).Item("CLABORDESC") & ""
                    sDescription = sDescription.Trim
                    If sDescription.Length > 50 Then
                        sDescription = sDescription.Substring(0, 50)
                    End If

                    ' The flag text "False" maps to 0. Any other text, including the empty string
                    ' from a null, maps to -1 in isInActive.
                    isActive = dt.Rows(iLoop).Item("LINACTIVE") & ""
                    If isActive = "False" Then
                        isActive = "0"
                    Else : isActive = "-1"
                    End If
                    CreateDate = Now.ToString
                    Select_Query = "INSERT INTO Activity(ActivityID,ActivityCode,ActivitySub,ActivityBillable,"
                    Select_Query += "ActivityDescription,AC_CostRate,AC_BillRate,"
                    Select_Query += "isInActive,"
                    Select_Query += "LastUpdated) "
                    Select_Query += "VALUES("
                    ' Values match columns by position: the combined key goes into ActivityID, the
                    ' 15-character sub into ActivityCode, and the detail into ActivitySub. Cost
                    ' rate and bill rate stay at their reset value of 0.
                    Select_Query += gf_AppendSQLInsertString(ActivityCode, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(ActivitySub, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(sDetail, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(ActivityBillable, "Number", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(sDescription, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(curCost, "Number", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(curBillRate, "Number", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(isActive, "Number", "JET") & ","
                    ' Only LastUpdated is formatted with the "Date2" tag and bqDataProvider; every
                    ' other value uses the fixed "JET" tag.
                    Select_Query += gf_AppendSQLInsertString(CreateDate, "Date2", bqDataProvider) & ");"
                    gf_ExecuteQuery(Select_Query, BQConn)

                Catch ex As Exception
                    ' A failed row is logged with its code and message, and the loop goes on to
                    ' the next row.
                    WriteToLogFile("Error While sending Actiity Item " & ActivityCode & "To BillQuick " & vbNewLine & ex.Message)
                End Try
            Next
        Catch ex As Exception
            ' Reached when the source query or the progress setup fails; row errors are caught by
            ' the inner handler instead.
            WriteToLogFile("Error While sending Activities to BillQuick")
        End Try
    End Sub

    Public Sub GetExpenseItems(ByRef BQConn As OleDb.OleDbConnection, ByRef W2Conn As OleDb.OleDbConnection, ByRef objProg As frmProgess)
        Try
            objProg.lblProgress.Text = "Processing Expenses..."
            System.Windows.Forms.Application.DoEvents()
            Dim dt As DataTable
            Dim sNoteText, CreateDate, sDescription, ExpenseCode, sDetail As String
            Dim ExpenseSub, ExpenseBillable As String
            Dim curCost As String
            Dim sMarkup As String
            Dim isInActive As String
            Dim iLoop As Integer
            Dim t As DateTime = Now
            Dim cnt As Integer
            Dim nested As Integer = 0
            ' All bmecode columns are read without DISTINCT, so each source row becomes one
            ' Expense insert.
            Dim Select_Query As String = "SELECT * FROM bmecode"
            dt = gf_GetDataTable(W2Conn, Select_Query, 0, 5000, 800000, True)
            cnt = dt.Rows.Count
            objProg.prgBar.Maximum = cnt
            For iLoop = 0 To cnt - 1
                Try
                    ' Cancellation works as in GetActivities: Yes returns at once, and No clears
                    ' the flag and goes on with this row.
                    If objProg.CancelStatus > 0 Then
                        If VB.MsgBox("Are you sure you want to cancel?", VB.MsgBoxStyle.Question + VB.MsgBoxStyle.YesNo, "Confirmation") = VB.MsgBoxResult.Yes Then
                            GlbProc.CancelPressed = True
                            Exit Sub
                        Else : objProg.CancelStatus = 0
                        End If
                    End If
                    ExpenseCode = ""
                    ExpenseSub = ""
                    ExpenseBillable = ""
                    sMarkup = ""
                    sDescription = ""
                    curCost = "0"
                    sDetail = ""
                    isInActive = "0"
                    CreateDate = ""
                    sNoteText = ""

                    objProg.lblProgress.Text = "Processing Expense Items " & gf_CalcTimeLeft(t, iLoop, cnt)
                    objProg.prgBar.Value = iLoop
                    System.Windows.Forms.Application.DoEvents()
                    ExpenseCode = dt.Rows(iLoop).Item("CEXPCODE") & ""
                    ExpenseCode = ExpenseCode.Trim
                    ' This uses the same 15+15 split as activities. A 20-character code gives
                    ' ExpSub from the first 15 characters, a 5-character detail, and ExpCode
                    ' "first15:last5".
                    If ExpenseCode.Length > 15 Then
                        ExpenseSub = ExpenseCode.Substring(0, 15)
                        sDetail = ExpenseCode.Substring(15)
                        If sDetail.Length > 15 Then
                            sDetail = sDetail.Substring(0, 15)
                        End If
                        ExpenseCode = ExpenseSub & ":" & sDetail
                    Else
                        ExpenseSub = ExpenseCode
                        ExpenseCode = ExpenseCode & ":"
                    End If

                    ' Unit cost and markup are passed on as raw text. A null becomes an empty
                    ' string before it is formatted as a Number.
                    curCost = dt.Rows(iLoop).Item("NUNITCOST") & ""
                    sDescription = dt.Rows(iLoop).Item("CEXPDESC") & ""
                    sDescription = sDescription.Trim
                    If sDescription.Length > 50 Then
                        sDescription = sDescription.Substring(0, 50)
                    End If
                    ' Notes are trimmed but not truncated, unlike the 50-character description.
                    sNoteText = dt.Rows(iLoop).Item("MNOTES") & ""
                    sNoteText = sNoteText.Trim()
                    sMarkup = dt.Rows(iLoop).Item("NEXPMUL") & ""
                    isInActive = dt.Rows(iLoop).Item("LINACTIVE") & ""
                    If isInActive = "False" Then
                        isInActive = "0"
                    Else : isInActive = "-1"
                    End If
                    ' Every expense is inserted as billable (-1).
                    ExpenseBillable = "-1"
                    CreateDate = Now.ToString
                    Select_Query = "INSERT INTO Expense(ExpID,ExpCode,ExpSub,ExpBillable,"
                    Select_Query += "ExpDescription,ExpCost,"
                    Select_Query += "isInActive,Exp_Memo,ExpMarkup,"
                    Select_Query += "LastUpdated) "
                    Select_Query += "VALUES("
                    ' The column mapping mirrors activities: the combined key goes into ExpID, the
                    ' sub into ExpCode, and the detail into ExpSub.
                    Select_Query += gf_AppendSQLInsertString(ExpenseCode, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(ExpenseSub, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(sDetail, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(ExpenseBillable, "Number", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(sDescription, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(curCost, "Number", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(isInActive, "Number", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(sNoteText, "String", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(sMarkup, "Number", "JET") & ","
                    Select_Query += gf_AppendSQLInsertString(CreateDate, "Date2", bqDataProvider) & ");"

                    gf_ExecuteQuery(Select_Query, BQConn)
                Catch ex As Exception
                    ' The log includes the SQL text, which is the full statement if the failure
                    ' came from running the INSERT.
                    WriteToLogFile("Error While sending Expense Item " & ExpenseCode & "To BillQuick " & vbNewLine & ex.Message & vbNewLine & "SQL Statement " & Select_Query)
                End Try
                ' Clearing the statement after each row means an error raised before the next
                ' INSERT is built logs an empty statement, not the previous row's SQL.
                Select_Query = ""
            Next
        Catch ex As Exception
            WriteToLogFile("Error While sending Expense Items ...." & ex.Message & vbNewLine & ex.Source)
        End Try
    End Sub
End Class
End Namespace
