Imports SolleVel.GlbProc

Namespace BQProject
''' <summary>
''' Copies project data from the source database into the target Project table, writing one record
''' per phase row of a project, billing-group and phase join, plus one parent record per project
''' code. GetProjects first loads the whole join into a DataTable over W2Conn and inserts a
''' placeholder employee. For each row it builds the code and name, then looks up the client,
''' manager and address through the module-level cnW2 or cnCardFile connections before issuing
''' INSERT statements over BQConn. The shared thisDBType value picks the lookup SQL and the
''' bill-type mapping. The progress form passed in receives progress updates and supplies the cancel
''' request.
''' </summary>
Public Class clsProject

    ''' <summary>
    ''' Reads every project, billing group and phase row and writes one phase record per row. It
    ''' also adds a parent record the first time each project code is seen. Errors on one row are
    ''' logged without stopping the run.
    ''' </summary>
    Public Sub GetProjects(ByRef BQConn As OleDb.OleDbConnection, ByRef W2Conn As OleDb.OleDbConnection, ByRef objProg As frmProgess)

        ' This outer handler catches anything outside the per-row handler, such as dtProject still
        ' being Nothing after both query attempts. It ends the whole run with a single log entry.
        Try

            Dim ProjID As String
            Dim ProjCode As String
            Dim CliCode As String
            Dim ProjName As String
            Dim ProjMgr As String
            Dim ProjStartDate As String
            Dim ProjStatus As String
            Dim ProjMemo As String
            Dim ProjEndDate As String
            Dim ProjNotes As String
            Dim ProjConType As String
            Dim ProjLicNo As String
            Dim ProjTitle As String
            Dim ProjConAmt As String
            Dim BQSQL As String
            Dim ProjAddr1, ProjAddr2 As String
            Dim BillAddr1, BillCity, BillState As String
            Dim BillZip, BillCountry As String
            Dim ProjNameMemo As String
            ' Time keeps the start moment. It is passed with the row index and the total to
            ' gf_CalcTimeLeft for the progress label.
            Dim Time As Date
            Dim strDate As String
            Dim Cmd As OleDb.OleDbCommand
            Dim DRWind2 As OleDb.OleDbDataReader
            Dim PhaseCode, PhaseName, PhaseCodeAbbr As String
            Dim WordLoop As Short
            Dim arrWords() As String
            Dim SQLFMS As String
            Dim AddrID As String

            objProg.lblProgress.Text = "Processing Projects"
            ' DoEvents lets the label repaint and lets the form take a cancel click before the
            ' long query runs.
            System.Windows.Forms.Application.DoEvents()
            Time = Now

            Dim i As Integer
            Dim TotalRecords As Integer

            i = 0

            ' The inner joins yield one row per phase. A project with two billing groups of three
            ' phases each gives six rows, and a project with no billing group or no phase gives
            ' none.
            BQSQL = "SELECT bmproj.*, bmbgrp.cbillgrpid, bmbgrp.cbgtitle, bmbgrp.dwstartdat, bmphase.* "
            BQSQL += ", bmproj.bmproj_id, bmbgrp.ebilltype, bmbgrp.nbillfee as ConAmt FROM (bmproj INNER JOIN bmbgrp ON bmproj.bmproj_id = bmbgrp.bmproj_id) "
            BQSQL += "INNER JOIN bmphase ON bmbgrp.bmbgrp_id = bmphase.bmbgrp_id "

            Dim dtProject As DataTable

            dtProject = gf_GetDataTable(W2Conn, BQSQL, 0, 5000, 800000, True)

            ' When the first query returns Nothing, the same join is retried without
            ' bmbgrp.cbgtitle. The CBGTITLE read further down sits in its own Try, so the missing
            ' column just leaves the name empty and the project title is used instead.
            If dtProject Is Nothing Then
                BQSQL = "SELECT bmproj.*, bmbgrp.cbillgrpid, bmbgrp.dwstartdat, bmphase.* "
                BQSQL += ", bmproj.bmproj_id, bmbgrp.ebilltype, bmbgrp.nbillfee as ConAmt FROM (bmproj INNER JOIN bmbgrp ON bmproj.bmproj_id = bmbgrp.bmproj_id) "
                BQSQL += "INNER JOIN bmphase ON bmbgrp.bmbgrp_id = bmphase.bmbgrp_id "

                dtProject = gf_GetDataTable(W2Conn, BQSQL, 0, 5000, 800000, True)
            End If

            ' If the retry also returns Nothing, this line throws and the outer handler logs it.
            TotalRecords = dtProject.Rows.Count

            ' Value is set to i on each row, so the bar runs from 0 to TotalRecords minus one.
            objProg.prgBar.Maximum = TotalRecords

            ' The placeholder employee is inserted once, before any project. Managers that resolve
            ' to "0" are pointed at this ID later in the loop.
            BQSQL = "INSERT INTO EMPLOYEE(EmployeeID, EmpFName, EmpLName, Status, EmpBillRate, EmpCostRate) VALUES("
            BQSQL += "'"
            BQSQL += "FromWind2"
            BQSQL += "','From','Wind2','Active',1,1"
            BQSQL += ");"

            gf_ExecuteQuery(BQSQL, BQConn)

            ' Each iteration handles one phase row. The inner Try keeps one bad row from stopping
            ' the rest.
            For i = 0 To TotalRecords - 1

                Try

                    ' Confirming exits right away and sets the shared CancelPressed flag. Rows
                    ' already inserted stay in the target table. Declining resets CancelStatus so
                    ' the prompt does not return on the next row.
                    If objProg.CancelStatus > 0 Then
                        If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes Then
                            CancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If

                    ' All fields are reset on every row. The lookups below only assign when a row
                    ' is found, so without this a missing client or address would carry over from
                    ' the previous record.
                    ProjID = ""
                    ProjName = ""
                    CliCode = ""
                    ProjStartDate = ""
                    ProjTitle = ""
                    ProjConType = ""
                    ProjStatus = ""
                    BillAddr1 = ""
                    ProjMgr = ""
                    ProjConAmt = ""
                    ProjAddr1 = ""
                    ProjAddr2 = ""
                    BillCity = ""
                    BillState = ""
                    BillZip = ""
                    BillCountry = ""
                    ProjNotes = ""
                    ProjMemo = ""
                    ProjEndDate = ""
                    ProjLicNo = ""
                    strDate = ""
                    AddrID = ""
                    ProjCode = ""
                    PhaseCode = ""
                    PhaseName = ""
                    ProjNameMemo = ""
                    objProg.lblProgress.Text = "Processing Projects " & gf_CalcTimeLeft(Time, i, TotalRecords)

                    objProg.prgBar.Value = i
                    System.Windows.Forms.Application.DoEvents()

                    ' Worked example: CPROJECT "P100 ", CBILLGRPID "2" and CPHASEID "03" give
                    ' ProjCode "P100-2" and ProjID "P100-2:03". With a null billing group,
                    ' ProjCode is just "P100". The billing group ID is appended untrimmed, and the
                    ' trim on the whole code only removes outer spaces.
                    If Not IsDBNull(dtProject.Rows(i).Item("CBILLGRPID")) Then
                        ProjCode = CStr(dtProject.Rows(i).Item("CPROJECT") & "")

                        ProjCode = CStr(ProjCode.Trim & "-") & dtProject.Rows(i).Item("CBILLGRPID")
                    Else
                        ProjCode = CStr(dtProject.Rows(i).Item("CPROJECT") & "")
                    End If

                    PhaseCode = CStr(dtProject.Rows(i).Item("CPHASEID") & "")
                    ProjCode = ProjCode.Trim
                    PhaseCode = PhaseCode.Trim

                    ' The colon separates code and phase. An empty phase code makes ProjID equal
                    ' the parent key, for example "P100-2:".
                    ProjID = ProjCode & ":" & PhaseCode

                    ' Under the retry query CBGTITLE is not a column, so reading it throws. The
                    ' empty catch leaves ProjName as "".
                    Try
                        ProjName = CStr(dtProject.Rows(i).Item("CBGTITLE") & "")
                        ProjName = ProjName.Trim
                    Catch ex As Exception

                    End Try


                    If ProjName = "" Then
                        ProjName = CStr(dtProject.Rows(i).Item("CPROJTITLE") & "")
                        ProjName = ProjName.Trim
                    End If

                    ' The abbreviation is the first letter of each word of the description, so
                    ' "Design Development" gives "DD". The name is then cut so that name, "-" and
                    ' the abbreviation fit in 50. With "DD", a title longer than 47 characters is
                    ' cut to 47, giving 50 in all.
                    If Not IsDBNull(dtProject.Rows(i).Item("CPHASEDESC")) Then
                        PhaseName = CStr(dtProject.Rows(i).Item("CPHASEDESC"))
                        PhaseName = PhaseName.Trim
                        arrWords = PhaseName.Split(" "c)
                        PhaseCodeAbbr = ""

                        For WordLoop = 0 To arrWords.Length - 1
                            arrWords(WordLoop) = arrWords(WordLoop).Trim()
                            Try
                                ' Splitting on single spaces yields empty entries where spaces
                                ' repeat. Substring throws on those, and the catch skips them, so
                                ' "Site  Work" still gives "SW".
                                PhaseCodeAbbr += arrWords(WordLoop).Substring(0, 1)
                            Catch ex As Exception
                            End Try
                        Next

                        ' If the abbreviation has 50 or more letters, the length passed to
                        ' Substring is negative and it throws. The catch then jumps to NextLine
                        ' with no suffix, and only the final 50-character cap applies.
                        If ProjName.Length > 50 - PhaseCodeAbbr.Length - 1 Then
                            Try
                                ProjName = ProjName.Substring(0, 50 - PhaseCodeAbbr.Length - 1) & "-" & PhaseCodeAbbr
                                ' The jump skips the plain append below, because the suffix has
                                ' already been added here.
                                GoTo NextLine
                            Catch ex As Exception
                                GoTo NextLine
                            End Try
                        End If

                        ProjName = ProjName & "-" & PhaseCodeAbbr
                    Else
                        ' With no description, the raw phase code is the suffix, so "Main Street
                        ' Library" with phase "03" becomes "Main Street Library-03". A phase code
                        ' of 50 or more characters makes Substring throw, the same way as with a
                        ' long abbreviation.
                        If ProjName.Length > 50 - PhaseCode.Length - 1 Then
                            Try
                                ProjName = ProjName.Substring(0, 50 - PhaseCode.Length - 1) & "-" & PhaseCode
                                GoTo NextLine
                            Catch ex As Exception
                                GoTo NextLine
                            End Try
                        End If

                        ProjName = ProjName & "-" & PhaseCode
                    End If

NextLine:
                    ' This is the final cap to the 50-character name field for every path above.
                    If ProjName.Length > 50 Then
                        ProjName = ProjName.Substring(0, 50)
                    End If

                    ' BMCLT_ID goes into the SQL unquoted, as a number. An empty value becomes
                    ' NULL, which matches no row, so CliCode stays "". A key with no matching
                    ' client keeps the raw BMCLT_ID as the ClientID.
                    CliCode = CStr(dtProject.Rows(i).Item("BMCLT_ID") & "")
                    CliCode = CliCode.Trim

                    ' Only the SQL source types select SyFirm_ID. It fills AddrID for the firm
                    ' address lookup further down.
                    If thisDBType = DBType.Wind2NonSQL Then
                        SQLFMS = "SELECT CCLIENTID FROM bmclt WHERE BMCLT_ID=" & IIf(CliCode = "", "NULL", CliCode)
                    End If
                    If thisDBType = DBType.DeltekFMSSQL Or thisDBType = DBType.Wind2SQL Then
                        SQLFMS = "SELECT CCLIENTID,SyFirm_ID FROM bmclt WHERE BMCLT_ID=" & IIf(CliCode = "", "NULL", CliCode)
                    End If

                    ' The lookups run on the module-level cnW2 connection, not on the W2Conn
                    ' argument.
                    Cmd = New OleDb.OleDbCommand(SQLFMS, cnW2)
                    DRWind2 = Cmd.ExecuteReader()

                    ' If several client rows match, the last one read wins, for both CliCode and
                    ' AddrID.
                    Do While DRWind2.Read = True
                        CliCode = CStr(DRWind2.Item("CCLIENTID") & "")
                        CliCode = CliCode.Trim

                        If thisDBType = DBType.DeltekFMSSQL Or thisDBType = DBType.Wind2SQL Then
                            AddrID = CStr(DRWind2.Item("SyFirm_ID") & "")
                            AddrID = AddrID.Trim
                        End If

                    Loop
                    Cmd.Dispose()
                    ' The reader is closed before the Cmd and DRWind2 variables are reused for the
                    ' next lookup.
                    DRWind2.Close()

                    ' The manager lookup works like the client one. BMEMP_ID maps to CEMPID, an
                    ' unmatched key keeps the raw ID, and an empty key leaves ProjMgr empty.
                    ProjMgr = CStr(dtProject.Rows(i).Item("BMEMP_ID") & "")
                    ProjMgr = ProjMgr.Trim

                    SQLFMS = "SELECT CEMPID FROM bmemp WHERE BMEMP_ID=" & IIf(ProjMgr = "", "NULL", ProjMgr)
                    Cmd = New OleDb.OleDbCommand(SQLFMS, cnW2)
                    DRWind2 = Cmd.ExecuteReader()

                    Do While DRWind2.Read = True

                        ProjMgr = CStr(DRWind2.Item("CEMPID") & "")
                        ProjMgr = ProjMgr.Trim

                    Loop

                    Cmd.Dispose()
                    DRWind2.Close()


                    ' "0" is caught whether it came from a raw key with no match or from a CEMPID
                    ' of "0". Either way the row is tied to the placeholder employee inserted
                    ' before the loop.
                    If ProjMgr = "0" Then
                        ProjMgr = "FromWind2"
                    End If


                    ' The phase record reads the names ending in 1 (MNOTES1, DCREATION1,
                    ' LINACTIVE1). The parent record reads MNOTES and LINACTIVE instead.
                    ProjNotes = CStr(dtProject.Rows(i).Item("MNOTES1") & "")
                    ProjNotes = ProjNotes.Trim

                    ProjStartDate = CStr(dtProject.Rows(i).Item("DCREATION1") & "")
                    ProjStartDate = ProjStartDate.Trim

                    ' LastUpdated receives today's date on both the phase row and the parent row.
                    strDate = Now.ToShortDateString

                    ProjStatus = CStr(dtProject.Rows(i).Item("LINACTIVE1") & "")
                    ' Only the exact text "False" means active. Any other value, including an
                    ' empty one from a null, marks the phase inactive.
                    If ProjStatus = "False" Then
                        ProjStatus = "Active"
                    Else
                        ProjStatus = "InActive"
                    End If

                    If Not IsDBNull(dtProject.Rows(i).Item("CPHASEDESC")) Then


                        PhaseName = CStr(dtProject.Rows(i).Item("CPHASEDESC") & "")

                    Else
                        ' With no phase description, ProjName is used, which by now already ends
                        ' in "-" plus the phase code.
                        PhaseName = ProjName
                    End If

                    ' PhaseDescription is limited to 50 characters.
                    If PhaseName.Length > 50 Then
                        PhaseName = PhaseName.Substring(0, 50)
                    End If

                    ' A null NBILLFEE leaves ProjConAmt empty for the phase record's
                    ' ProjectConAmt.
                    If Not IsDBNull(dtProject.Rows(i).Item("NBILLFEE")) Then

                        ProjConAmt = CStr(dtProject.Rows(i).Item("NBILLFEE"))

                    End If

                    ' ProjNameMemo holds the billing group fee selected as ConAmt. It is written
                    ' only as the parent record's ProjectConAmt.
                    If Not IsDBNull(dtProject.Rows(i).Item("ConAmt")) Then

                        ProjNameMemo = CStr(dtProject.Rows(i).Item("ConAmt"))

                    End If

                    ' Wind2 address data comes from the card-file connection, keyed by the row's
                    ' SYCARD_ID. The SQL editions read the firm address keyed by the SyFirm_ID found
                    ' in the client lookup.
                    If thisDBType = DBType.Wind2NonSQL Then
                        ' For the non-SQL type, the client lookup never sets AddrID, so it is
                        ' taken here from the row. The query runs on the separate cnCardFile
                        ' connection.
                        AddrID = CStr(dtProject.Rows(i).Item("SYCARD_ID") & "")

                        SQLFMS = "SELECT sycard.csyatp1_id, syaddr.SYADDR_ID,syaddr.CADDR1,syaddr.CADDR2,syaddr.CCITY,syaddr.CSTATE,syaddr.CZIP,syaddr.CCOUNTRY "
                        SQLFMS += "FROM sycard INNER JOIN syaddr ON sycard.csyatp1_id = syaddr.syaddr_id "
                        SQLFMS += "WHERE (((sycard.sycard_id)=" & IIf(AddrID = "", "NULL", AddrID) & ")); "

                        Cmd = New OleDb.OleDbCommand(SQLFMS, cnCardFile)
                    End If

                    ' For the SQL types, AddrID is empty when the client lookup found nothing. The
                    ' lookup then matches NULL, returns no row, and the address fields stay empty.
                    If thisDBType = DBType.DeltekFMSSQL Or thisDBType = DBType.Wind2SQL Then
                        SQLFMS = "SELECT CADDR1,CADDR2,CCITY,CSTATE,CZIP,CCOUNTRY "
                        SQLFMS += "FROM Syfrmad WHERE SYFirm_ID=" & IIf(AddrID = "", "NULL", AddrID) & "; "

                        Cmd = New OleDb.OleDbCommand(SQLFMS, cnW2)
                    End If

                    DRWind2 = Cmd.ExecuteReader()

                    ' Exit Do keeps only the first address row.
                    Do While DRWind2.Read = True

                        ProjAddr1 = CStr(DRWind2.Item("Caddr1") & "")
                        ' Each address part is trimmed and then cut to the length passed: 55 for
                        ' each street line, 45 for city, 3 for state and 35 for country.
                        ProjAddr1 = gf_TrimToFieldSize(ProjAddr1.Trim, 55)
                        ProjAddr2 = CStr(DRWind2.Item("Caddr2") & "")
                        ProjAddr2 = gf_TrimToFieldSize(ProjAddr2.Trim, 55)
                        BillCity = CStr(DRWind2.Item("CCITY") & "")
                        BillCity = gf_TrimToFieldSize(BillCity.Trim, 45)
                        BillState = CStr(DRWind2.Item("CSTATE") & "")
                        BillState = gf_TrimToFieldSize(BillState.Trim, 3)
                        BillZip = CStr(DRWind2.Item("CZIP") & "")
                        ' The zip is run through the phone-number cleaner before being cut to 10
                        ' characters.
                        BillZip = gf_TrimToFieldSize(gf_CleanPhoneNumber(BillZip.Trim), 10)
                        BillCountry = CStr(DRWind2.Item("CCOUNTRY") & "")
                        BillCountry = gf_TrimToFieldSize(BillCountry.Trim, 35)

                        ' The full country name is shortened to fit the target's country values.
                        If BillCountry = "United States of America" Then
                            BillCountry = "USA"
                        End If
                        Exit Do
                    Loop

                    Cmd.Dispose()
                    DRWind2.Close()

                    ' Bill types are matched as exact strings after CStr. Any value not listed,
                    ' including an empty one, falls to Case Else.
                    ProjConType = CStr(dtProject.Rows(i).Item("EBILLTYPE") & "")
                    ' FMS bill-type codes map to the target contract types. Codes not listed
                    ' become "Hourly".
                    If thisDBType = DBType.DeltekFMSSQL Then
                        ' For example, code "6" becomes "Percentage" here, while the other source
                        ' types map "6" to "Fixed".
                        Select Case ProjConType
                            Case "1", "3", "4" : ProjConType = "Fixed"
                            Case "7" : ProjConType = "Hourly"
                            Case "2" : ProjConType = "Hourly Not to exceed"
                            Case "8" : ProjConType = "Recurring"
                            Case "6", "5" : ProjConType = "Percentage"
                            Case "10" : ProjConType = "Overhead"
                            Case "9" : ProjConType = "Marketing"
                            Case "11", "12" : ProjConType = "Fixed"
                            Case Else : ProjConType = "Hourly"
                        End Select
                    End If

                    If thisDBType = DBType.Wind2NonSQL Or thisDBType = DBType.Wind2SQL Then


                        ' Wind2 numbers the bill types differently from FMS, and it also accepts
                        ' some text values. Anything unmatched becomes "Hourly".
                        Select Case ProjConType
                            Case "1" : ProjConType = "Hourly"
                            Case "2" : ProjConType = "Hourly Not to exceed"
                            Case "7" : ProjConType = "Recurring"
                            Case "2" : ProjConType = "Hourly Not to exceed"
                            Case "8" : ProjConType = "Recurring"
                            Case "6", "5" : ProjConType = "Fixed"
                            Case "10" : ProjConType = "Percentage"
                            Case "Overhead" : ProjConType = "Overhead"
                            ' The numeric code "9" and the text "Proposal" both give "Marketing".
                            Case "9", "Proposal" : ProjConType = "Marketing"
                            Case "11", "12" : ProjConType = "Fixed"
                            Case Else : ProjConType = "Hourly"
                        End Select
                    End If

                    ' The values below are appended in the same order as these 23 columns. Adding
                    ' or moving a column means changing both lists together.
                    BQSQL = "INSERT INTO Project(ProjectID,ProjectCode,ProjectPhase,ProjectName,ClientID,ProjectStartDate,"
                    BQSQL += "ProjectConType,ProjectStatus,EmployeeID,ProjectStreet,ProjectStreet2,"
                    BQSQL += "ProjectCity,ProjectState,ProjectZip,ProjectCountry,"
                    BQSQL += "ProjectMemo,SkipTEEVal, SkipELEVal,ProjectIsPhase, ParentProjectID,PhaseDescription,ProjectConAmt,"
                    BQSQL += "LastUpdated) "
                    BQSQL += "VALUES("

                    ' Only ProjID goes through gf_ReplaceJunkChars. ProjCode, PhaseCode and the
                    ' parent key built from ProjCode are sent as read.
                    ProjID = gf_ReplaceJunkChars(ProjID)

                    BQSQL += gf_AppendSQLInsertString(ProjID, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjCode, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(PhaseCode, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjName, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(CliCode, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjStartDate, "Date", bqDataProvider) & ","
                    BQSQL += gf_AppendSQLInsertString(ProjConType, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjStatus, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjMgr, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjAddr1, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjAddr2, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(BillCity, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(BillState, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(BillZip, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(BillCountry, "String", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(ProjNotes, "String", "JET") & ","
                    ' SkipTEEVal and SkipELEVal are written as 0 on both phase and parent records.
                    BQSQL += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString("0", "Number", "JET") & ","

                    ' A real phase gets ProjectIsPhase -1, ParentProjectID set to the parent key
                    ' and its description. When the phase code is empty, ProjID already equals the
                    ' parent key, so the row is written as a non-phase record. The count check
                    ' below then finds it and adds no second parent.
                    If ProjID <> ProjCode & ":" Then
                        BQSQL += gf_AppendSQLInsertString("-1", "Number", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(ProjCode & ":", "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(PhaseName, "String", "JET") & ","
                    Else
                        BQSQL += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("", "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("", "String", "JET") & ","
                    End If

                    BQSQL += gf_AppendSQLInsertString(ProjConAmt, "Currency", "JET") & ","
                    BQSQL += gf_AppendSQLInsertString(strDate, "Date2", bqDataProvider) & ");"


                    ' The phase row is inserted before its parent exists, and the parent is added
                    ' only afterwards by the check below.
                    gf_ExecuteQuery(BQSQL, BQConn)

                    ' The parent row's key is the project code plus a trailing colon, for example
                    ' "P100-2:". This count check means only the first phase row of each project
                    ' code creates the parent, so that row's client, manager, address and dates
                    ' are what the parent gets. The quote is doubled to keep the literal valid.
                    BQSQL = "SELECT Count(*) FROM Project WHERE ProjectID = '" & ProjCode.Replace("'", "''") & ":';"

                    ' The scalar result is compared as the string "0", so only a zero count
                    ' inserts the parent.
                    If gf_ExecuteQueryScalar(BQSQL, BQConn) = "0" Then
                        ' The parent takes the project title, not the billing group title. Because
                        ' ProjCode includes the billing group ID, each project and billing group
                        ' pair gets its own parent, all named from the same project title.
                        ProjName = CStr(dtProject.Rows(i).Item("CPROJTITLE") & "")
                        ProjName = ProjName.Trim
                        If ProjName.Length > 50 Then
                            ProjName = ProjName.Substring(0, 50)
                        End If

                        ProjNotes = CStr(dtProject.Rows(i).Item("MNOTES") & "")
                        ProjNotes = ProjNotes.Trim

                        ' This uses the project's LINACTIVE, not the phase's LINACTIVE1. An active
                        ' project is labelled "Main" rather than "Active".
                        ProjStatus = CStr(dtProject.Rows(i).Item("LINACTIVE") & "")

                        If ProjStatus = "False" Then
                            ProjStatus = "Main"
                        Else
                            ProjStatus = "InActive"
                        End If


                        BQSQL = "INSERT INTO Project(ProjectID,ProjectCode,ProjectPhase,ProjectName,ClientID,ProjectStartDate,"
                        BQSQL += "ProjectConType,ProjectStatus,EmployeeID,ProjectStreet,ProjectStreet2,"
                        BQSQL += "ProjectCity,ProjectState,ProjectZip,ProjectCountry,"
                        BQSQL += "ProjectMemo,SkipTEEVal, SkipELEVal,ProjectIsPhase, ParentProjectID,PhaseDescription,ProjectConAmt,"
                        BQSQL += "LastUpdated) "
                        BQSQL += "VALUES("

                        ' An empty ProjectPhase, ProjectIsPhase 0 and an empty ParentProjectID
                        ' mark this as a top-level record.
                        BQSQL += gf_AppendSQLInsertString(ProjCode & ":", "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(ProjCode, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("", "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(ProjName, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(CliCode, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(ProjStartDate, "Date", bqDataProvider) & ","
                        BQSQL += gf_AppendSQLInsertString(ProjConType, "String", "JET") & ","
                        If ProjStatus = "Active" Then
                            BQSQL += gf_AppendSQLInsertString("Main", "String", "JET") & ","
                        Else
                            BQSQL += gf_AppendSQLInsertString(ProjStatus, "String", "JET") & ","
                        End If
                        BQSQL += gf_AppendSQLInsertString(ProjMgr, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(ProjAddr1, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(ProjAddr2, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(BillCity, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(BillState, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(BillZip, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(BillCountry, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(ProjNotes, "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("", "String", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString("", "String", "JET") & ","
                        ' The parent amount is the billing group fee, while the phase record used
                        ' NBILLFEE.
                        BQSQL += gf_AppendSQLInsertString(ProjNameMemo, "Currency", "JET") & ","
                        BQSQL += gf_AppendSQLInsertString(strDate, "Date2", bqDataProvider) & ");"

                        gf_ExecuteQuery(BQSQL, BQConn)

                    End If

                Catch ex As Exception
                    ' A failed record is logged with the statement that was being run, and the
                    ' loop moves on to the next row.
                    WriteToLogFile("Error While sending Project " & ProjID & "To BillQuick " & vbCrLf & _
                                    ex.Message & vbCrLf & "SQL Statement " & BQSQL)
                End Try

                ' Cleared so that a later failure does not log this row's statement.
                BQSQL = ""


            Next

        Catch ex As Exception
            ' Only the message and source are logged here, with no statement text.
            WriteToLogFile("Error While sending Project ...." & ex.Message & vbCrLf & ex.Source)
        End Try


    End Sub

End Class
End Namespace
