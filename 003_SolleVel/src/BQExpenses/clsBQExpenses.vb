' Copies every expense row of the bmerecd table on W2Conn into the ExpenseLog table on BQConn, one
' INSERT per row. GetExpenses first makes sure a placeholder employee keyed FromWind2 exists. For
' each source row it then looks up the employee or vendor name, project, bill group, phase,
' expense code and memo on the source side, using W2Conn, the shared cnW2 and, for some databases,
' cnCardFile. It also works out a markup percentage. Progress and cancellation go through the
' passed frmProgess form, and a failing row is logged and skipped while the loop goes on.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Namespace BQExpenses
Public Class clsBQExpenses

    Public Sub GetExpenses(ByRef BQConn As OleDbConnection, ByRef W2Conn As OleDbConnection, ByRef objProg As frmProgess)
        Dim eId As String
        Try
            objProg.lblProgress.Text = "Processing Expense Log"
            Application.DoEvents()

            Dim StartTime As Date = Now()
            Dim k As Integer = 0
            Dim strSQL As String = "SELECT * FROM bmerecd "
            Dim rsExprien As DataTable = GlbProc.gf_GetDataTable(W2Conn, strSQL, 0, 5000, 800000, True)
            Dim cntr As Integer = rsExprien.Rows.Count()

            objProg.prgBar.Maximum = cntr

            ' When the check finds no Employee row keyed FromWind2, one is inserted, so rows whose
            ' vendor can't be resolved still point at an existing employee.
            If Not GlbProc.gf_FindLinkinBQ(BQConn, "Employee", "FromWind2", "EmployeeId", "STRING") Then

                strSQL = "INSERT INTO EMPLOYEE(EmployeeID, EmpFName, EmpLName, Status, EmpBillRate, EmpCostRate) VALUES("
                strSQL &= "'" : strSQL &= "FromWind2" : strSQL &= "','From','Wind2','Active',1,1"
                strSQL &= ");"

                GlbProc.gf_ExecuteQuery(strSQL, BQConn)

            End If

            For k = 0 To cntr - 1
                Try
                    ' A nonzero CancelStatus means the user asked to stop. Answering No resets it
                    ' to 0 so the prompt won't come back until the next request. Answering Yes
                    ' sets the shared CancelPressed and leaves the loop, and rows already inserted
                    ' stay in place.
                    If objProg.CancelStatus > 0 Then
                        If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes Then
                            CancelPressed = True
                            Exit For
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If
                    objProg.lblProgress.Text = "Processing Expense Log Entries " & gf_CalcTimeLeft(StartTime, k, cntr)
                    objProg.prgBar.Value = k
                    Application.DoEvents()

                    ' eId is declared outside the Try so the per-row error log can name the entry.
                    ' It is cleared here so a failing row never reports the previous row's id.
                    eId = ""
                    Dim eEmpId As String = ""
                    Dim eProjectNo As String = ""
                    Dim eExpCode As String = ""
                    Dim eDescription As String = ""
                    Dim eCost As String = ""
                    Dim eBillable As String = ""
                    Dim eChgAmt As String = ""
                    Dim eDate As String = ""
                    Dim eUnits As String = ""
                    Dim eMarkup As String = ""
                    Dim eMemo As String = ""
                    Dim eMemoID As String = ""
                    Dim eBillFlag As String = "0"
                    Dim eMYOBLinkID As String = ""
                    Dim isSub As String = "0"

                    ' Each ELID is a fresh GUID and is never taken from the source row.
                    eId = System.Guid.NewGuid.ToString

                    eEmpId = "FromWind2"
                    eEmpId = rsExprien.Rows(k).Item("APVEN_ID") & ""

                    ' An empty or "0" APVEN_ID falls straight back to the placeholder employee.
                    If eEmpId = "" Or eEmpId = "0" Then
                        eEmpId = "FromWind2"
                    Else
                        'Find Either a Project or a Vendor Card of this ID
                        Dim empName As String = ""

                        'First Vendor..
                        strSQL = "SELECT CEMPID FROM bmemp WHERE APVEN_ID='" & eEmpId.Replace("'", "''") & "';"
                        ' The employee table is searched first, and a hit keeps isSub at 0.
                        ' Otherwise the vendor card is searched and isSub becomes -1. That card
                        ' lives in Sycard on cnCardFile for Wind2NonSQL and in SyFirm on W2Conn
                        ' for any other type.
                        empName = GlbProc.gf_ExecuteQueryScalar(strSQL, W2Conn)
                        empName = empName.Trim
                        isSub = "0"

                        If empName = "" Then
                            If thisDBType = GlbProc.DBType.Wind2NonSQL Then
                                strSQL = "SELECT CCRDNAME FROM Sycard WHERE lemptype=0 AND APVEN_ID='" & eEmpId.Replace("'", "''") & "';"
                                empName = GlbProc.gf_ExecuteQueryScalar(strSQL, cnCardFile)
                                empName = empName.Trim
                                isSub = "-1"
                            Else
                                strSQL = "SELECT CName FROM SyFirm WHERE lVendor<>0 AND APVEN_ID='" & eEmpId.Replace("'", "''") & "';"
                                empName = GlbProc.gf_ExecuteQueryScalar(strSQL, W2Conn)
                                empName = empName.Trim
                                isSub = "-1"

                            End If
                        End If

                        ' EmployeeID ends up holding the cleaned name, not the source id. If
                        ' cleaning leaves nothing, the row reverts to FromWind2 and isSub resets
                        ' to 0.
                        empName = GlbProc.gf_ReplaceJunkChars(empName)

                        If empName = "" Then
                            eEmpId = "FromWind2"
                            isSub = "0"
                        Else
                            eEmpId = empName
                        End If

                    End If

                    ' BMPROJ_ID is placed unquoted into the query, so it is treated as a number.
                    ' If no project matches, eProjectNo keeps the raw id, and if several match,
                    ' the last one read wins.
                    eProjectNo = rsExprien.Rows(k).Item("BMPROJ_ID") & ""
                    eProjectNo = eProjectNo.Trim
                    'Lets Find the Project Name from proj. file:
                    Dim Str As String = "SELECT CPROJECT FROM bmproj WHERE BMPROJ_ID=" & eProjectNo
                    Dim oCmd As New OleDb.OleDbCommand(Str, cnW2)
                    Dim csDr As OleDb.OleDbDataReader = oCmd.ExecuteReader
                    While csDr.Read
                        eProjectNo = csDr.Item("CPROJECT") & ""
                        eProjectNo = eProjectNo.Trim
                    End While
                    oCmd.Dispose()
                    csDr.Close()

                    ' The bill group and phase codes are fetched with the same unquoted-id pattern
                    ' through the shared cnW2 connection.
                    Dim bgID As String = rsExprien.Rows(k).Item("BMBGRP_ID") & ""
                    strSQL = "SELECT cbillgrpid FROM bmbgrp WHERE bmbgrp_ID = " & bgID & ";"
                    bgID = GlbProc.gf_ExecuteQueryScalar(strSQL, cnW2)
                    bgID = bgID.Trim

                    Dim phID As String = rsExprien.Rows(k).Item("BMPHASE_ID") & ""
                    strSQL = "SELECT cphaseid FROM bmphase WHERE bmphase_ID = " & phID & ";"
                    phID = GlbProc.gf_ExecuteQueryScalar(strSQL, cnW2)
                    phID = phID.Trim

                    Dim tBillGrp As String
                    Dim tPhaseId As String

                    ' The project key is built as project-billgroup:phase. For example, project
                    ' P100, bill group BG1 and phase PH2 give "P100-BG1:PH2". With no bill group
                    ' it is "P100:PH2", and an empty phase leaves a trailing colon.
                    If bgID <> "" Then
                        tBillGrp = eProjectNo.Trim & "-" & bgID
                    Else
                        tBillGrp = eProjectNo.Trim
                    End If

                    tPhaseId = phID

                    eProjectNo = tBillGrp & ":" & tPhaseId

                    ' As with the project, an unmatched expense code keeps the raw BMECODE_ID.
                    eExpCode = rsExprien.Rows(k).Item("BMECODE_ID") & ""
                    Str = "SELECT CEXPCODE FROM bmecode WHERE BMECODE_ID=" & eExpCode

                    oCmd = New OleDb.OleDbCommand(Str, cnW2)
                    csDr = oCmd.ExecuteReader
                    While csDr.Read
                        eExpCode = csDr.Item("CEXPCODE") & ""
                        eExpCode = eExpCode.Trim
                    End While
                    oCmd.Dispose()
                    csDr.Close()

                    eExpCode = eExpCode.Trim
                    Dim tAccountPart As String
                    Dim tVehiclePart As String
                    ' A code longer than 15 characters is split after character 15, and the second
                    ' part is capped at 15. For example, "ABCDEFGHIJKLMNOPQRST" becomes
                    ' "ABCDEFGHIJKLMNO:PQRST", and the longest result is 31 characters. A shorter
                    ' code just gets a trailing colon.
                    If eExpCode.Length > 15 Then
                        tAccountPart = eExpCode.Substring(0, 15)
                        tVehiclePart = eExpCode.Substring(15)
                        If tVehiclePart.Length > 15 Then
                            tVehiclePart = tVehiclePart.Substring(0, 15)
                        End If
                        eExpCode = tAccountPart & ":" & tVehiclePart
                    Else
                        tAccountPart = eExpCode
                        eExpCode = eExpCode & ":"
                    End If


                    eDate = rsExprien.Rows(k).Item("DEXPDATE") & ""
                    eDescription = rsExprien.Rows(k).Item("MCOMMENT") & ""
                    ' The description is cut to its first 50 characters.
                    If eDescription.Length > 50 Then
                        eDescription = eDescription.Substring(0, 50)
                    End If
                    eCost = rsExprien.Rows(k).Item("NUNITCOST") & ""
                    eChgAmt = rsExprien.Rows(k).Item("NEXPCHARGE") & ""
                    eUnits = rsExprien.Rows(k).Item("NBILLUNITS") & ""

                    ' Markup is the charge above cost as a percentage of cost, rounded to 2
                    ' places. For example, cost 10, units 3 and charge 36 give (36 - 30) * 100 /
                    ' 30 = 20. With Option Strict Off, the string eMarkup is converted implicitly
                    ' between the steps. An empty numeric field makes Double.Parse throw, so that
                    ' row is logged and skipped.
                    eMarkup = Double.Parse(eChgAmt) - Double.Parse(eCost) * Double.Parse(eUnits)
                    eMarkup = Double.Parse(eMarkup) * 100 / (Double.Parse(eUnits) * Double.Parse(eCost))
                    eMarkup = Math.Round(Double.Parse(eMarkup), 2).ToString

                    ' A zero cost or zero units produces the text of NaN or an infinity, and this
                    ' is stored as 0 instead.
                    If eMarkup = "NaN" Or eMarkup = "Infinity" Or eMarkup = "-Infinity" Then
                        eMarkup = "0"
                    End If

                    eBillable = rsExprien.Rows(k).Item("NBILLABLE") & ""
                    ' Any billable value other than the exact text "0" is stored as -1.
                    If eBillable <> "0" Then
                        eBillable = "-1"
                    Else
                        eBillable = "0"
                    End If

                    ' LastUpdated gets today's date, while ELDate keeps the expense date from the
                    ' source.
                    Dim expDate As String = Now.ToShortDateString()
                    eMemoID = rsExprien.Rows(k).Item("BMERECM_ID") & ""
                    Str = "SELECT MNotes FROM bmerecm WHERE BMERECM_ID=" & eMemoID
                    oCmd = New OleDb.OleDbCommand(Str, cnW2)
                    ' A failing memo lookup is ignored, and the row goes on with whatever eMemo
                    ' holds. A null result is turned into "" just below.
                    Try
                        eMemo = oCmd.ExecuteScalar
                        eMemo = eMemo.Trim
                    Catch ex As Exception

                    End Try
                    If eMemo Is Nothing Then
                        eMemo = ""
                    End If
                    ' ELMemoFlag is -1 only when the memo has text.
                    If eMemo = "" Then
                        eBillFlag = "0"
                    Else
                        eBillFlag = "-1"
                    End If

                    eMYOBLinkID = rsExprien.Rows(k).Item("ARTRXM_ID") & ""

                    ' ELPosted is always written as -1 and ApprovalStatus as 2. Only the GUID and
                    ' the two dates are formatted for bqDataProvider, and every other value uses
                    ' the JET format.
                    strSQL = "INSERT INTO ExpenseLog(ELID,EmployeeID,ProjectID,ExpID,"
                    strSQL &= "ELDescription,ELCost,ELBillable,"
                    strSQL &= "ELChgAmt,ELDate,ELUnits,ELMarkup,ELMemo,ELMemoFlag,MYOBLinkID,isSub,ELPosted, ApprovalStatus,"
                    strSQL &= "LastUpdated) "
                    strSQL &= "VALUES("
                    strSQL += gf_AppendSQLInsertString(eId, "Guid", bqDataProvider) & ","
                    strSQL += gf_AppendSQLInsertString(eEmpId, "String", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eProjectNo, "String", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eExpCode, "String", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eDescription, "String", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eCost, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eBillable, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eChgAmt, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eDate, "Date", bqDataProvider) & ","
                    strSQL += gf_AppendSQLInsertString(eUnits, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eMarkup, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eMemo, "String", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eBillFlag, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(eMYOBLinkID, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(isSub, "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString("-1", "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString("2", "Number", "JET") & ","
                    strSQL += gf_AppendSQLInsertString(expDate, "Date2", bqDataProvider) & ")"

                    GlbProc.gf_ExecuteQuery(strSQL, BQConn)

                Catch ex As Exception
                    ' strSQL may still hold a lookup query if the row failed before the INSERT was
                    ' built, so the logged statement is not always the insert.
                    WriteToLogFile("Error While sending Expense Entry " & eId & " To VelroVio " & vbNewLine & ex.Message & vbNewLine & "SQL Statement " & strSQL)
                End Try

                ' Clearing strSQL keeps a later row's error log from showing a statement left over
                ' from an earlier row.
                strSQL = ""
            Next

        Catch ex As Exception
            ' Only failures outside the per-row Try reach this handler, such as loading bmerecd or
            ' creating the placeholder employee, and they end the whole run.
            WriteToLogFile("Error While sending Expense Log Entries...." & ex.Message & vbNewLine & ex.Source)
        End Try
    End Sub

End Class
End Namespace
