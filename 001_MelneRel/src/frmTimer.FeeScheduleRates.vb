' Fills the bill-rate box mskBR and the cost-rate box mskCR for the selected employee and
' activity. fp_FeeSchedCheck queries the fee schedule detail of the current project's schedule
' fs_CurrProjFS into the shared FSDetail table of f_dsCommon. A row matches when its activity and
' its employee match either directly or through an activity group or employee group. With no match
' it falls back to the cached Emp table and, when fb_ACrateSwitch is set, the AC table. With a
' match, the overtime checkbox and which markup columns are filled decide how the first row's
' rates are combined. Option Strict Off allows the late-bound `<> 0` tests and the numeric-to-Text
' assignments below.
Option Strict Off
Option Explicit On

Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

    ' variable declaration for form

#Region "Variables Data"

#End Region

#Region "Windows Form Designer Part 4"
#End Region

#Region "Form - Support Sub Routines"

#Region "Calculate Functions"

    ''' <summary>
    ''' Reads cmbEmp, cmbAC and fs_CurrProjFS and writes mskBR and mskCR. A box is overwritten only
    ''' when a usable rate is found, so otherwise its previous value stays.
    ''' </summary>
    Private Sub fp_FeeSchedCheck()
        On Error GoTo ProcError

        Dim dr As DataRow()
        Dim dr_Results As DataTable
        Dim ls_Cost As String
        Dim ls_BR As String
        Dim ls_AC As String
        Dim ls_EmpID As String
        Dim ls_ProjID As String
        Dim ls_BRMarkup As String
        Dim ls_CostMarkup As String
        Dim ls_OTMarkup As String
        Dim ls_DirectMarkup As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor          'change cursor to Wait cursor

        ls_EmpID = Trim(cmbEmp.Text) & ""
        ls_ProjID = Trim(cmbProj.Text) & ""
        ls_AC = Trim(cmbAC.Text) & ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor   'change cursor to hourglass

        ' Employee, joined through EmployeeGroupDetail, supplies the rates of group members.
        ' Employee_1, joined on fsd.EmployeeID, supplies the rates of a directly named employee,
        ' including the Direct aliases. Cost rates are scaled by OverheadFactor. The RIGHT JOIN
        ' keeps fee schedule rows that have no group employee.
        Dim ls_sql As String = "SELECT fsd.FSID, fsd.ActivityID, fsd.FSBillRate, fsd.FSCostRate, fsd.FSOTMulti, "
        ls_sql &= "fsd.EmployeeID, fsd.FSDirectMulti, fsd.EGID, fsd.AGID, fsd.FSBRMarkup, "
        ls_sql &= "ActivityGroupDetail.ActivityID , EmployeeGroupDetail.EmployeeID, "
        ls_sql &= "Employee.EmpBillRate, Employee.EmpCostRate*Employee.OverheadFactor AS EmpCostRate,  "
        ls_sql &= "Employee.EmpOTBillRate, Employee_1.EmpBillRate, Employee_1.EmpOTCostRate*Employee_1.OverheadFactor AS EmpOTCostRate, "
        ls_sql &= "Employee_1.EmpCostRate*Employee_1.OverheadFactor AS EmpDirectCostRate, Employee_1.EmpBillRate AS EmpDirectBillRate "
        ls_sql &= " FROM Employee RIGHT JOIN (((FeeScheduleDetail AS fsd LEFT JOIN ActivityGroupDetail "
        ls_sql &= "ON fsd.AGID = ActivityGroupDetail.AGID) LEFT JOIN EmployeeGroupDetail ON "
        ls_sql &= "fsd.EGID = EmployeeGroupDetail.EGID) LEFT JOIN Employee AS Employee_1 ON "
        ls_sql &= "fsd.EmployeeID = Employee_1.EmployeeID) ON "
        ls_sql &= "Employee.EmployeeID = EmployeeGroupDetail.EmployeeID "
        ' OleDb binds `?` placeholders by position, not by name. The parameters added below must
        ' therefore stay in this order: FSID, direct activity, group activity, direct employee,
        ' group employee.
        ls_sql &= " WHERE ((FSID = ?) "
        ls_sql &= " AND ((fsd.ActivityID = ? OR "
        ls_sql &= "ActivityGroupDetail.ActivityID = ?) AND "
        ls_sql &= "(fsd.EmployeeID = ? OR "
        ls_sql &= "EmployeeGroupDetail.EmployeeID = ?)));"

        Dim ld_CmdSelect As System.Data.OleDb.OleDbCommand

        ' Fill appends rows, so clearing first keeps rows from a previous call from being read as
        ' a match.
        If Not f_dsCommon.Tables("FSDetail") Is Nothing Then
            f_dsCommon.Tables("FSDetail").Clear()                                               'clear fee schedule detail table
        End If

        ld_CmdSelect = New System.Data.OleDb.OleDbCommand(ls_sql, cnGlobal)     'set ADO command object to drag data from database
        ld_CmdSelect.Parameters.AddWithValue("@FSID", fs_CurrProjFS & "")
        ld_CmdSelect.Parameters.AddWithValue("@ActivityID", Trim(ls_AC))
        ld_CmdSelect.Parameters.AddWithValue("@GroupActivityID", Trim(ls_AC))
        ld_CmdSelect.Parameters.AddWithValue("@EmployeeID", Trim(ls_EmpID))
        ld_CmdSelect.Parameters.AddWithValue("@GroupEmployeeID", Trim(ls_EmpID))
        f_daCommon.SelectCommand = ld_CmdSelect                                     'set data adapter command object
        f_daCommon.Fill(f_dsCommon.Tables("FSDetail"))                              'fill data set from database

        If f_dsCommon.Tables("FSDetail").Rows.Count = 0 Then

            ' Apostrophes are doubled so the typed ID can sit inside the quoted DataTable.Select
            ' filter.
            dr = f_dsCommon.Tables("Emp").Select("EmployeeID = '" & Replace(cmbEmp.Text, "'", "''") & "'")
            If dr.Length > 0 Then
                If Not IsDBNull(dr(0).Item("EmpBillRate")) Then
                    mskBR.Text = dr(0).Item("EmpBillRate")
                End If
                If Not IsDBNull(dr(0).Item("EmpCostRate")) Then
                    mskCR.Text = dr(0).Item("EmpCostRate")
                End If
            End If

            ' Nonzero activity rates override the employee rates just set. Null or zero activity
            ' rates leave the employee rates in place.
            If fb_ACrateSwitch = True Then
                dr = f_dsCommon.Tables("AC").Select("ActivityID = '" & Replace(cmbAC.Text, "'", "''") & "'")
                If dr.Length > 0 Then
                    If Not IsDBNull(dr(0).Item("AC_BillRate")) Then
                        If dr(0).Item("AC_BillRate") <> 0 Then
                            mskBR.Text = CStr(dr(0).Item("AC_BillRate")) & ""
                        End If
                    End If
                    If Not IsDBNull(dr(0).Item("AC_CostRate")) Then
                        If dr(0).Item("AC_CostRate") <> 0 Then
                            mskCR.Text = CStr(dr(0).Item("AC_CostRate")) & ""
                        End If
                    End If
                End If
            End If

        Else
            ' Only the first row is used. Because the query has no ORDER BY, which row wins when
            ' several rows match depends on the order the database returns them.
            dr_Results = f_dsCommon.Tables("FSDetail")

            ls_BR = dr_Results.Rows(0).Item("FSBillRate") & ""
            ls_CostMarkup = dr_Results.Rows(0).Item("FSCostRate") & ""
            ls_OTMarkup = dr_Results.Rows(0).Item("FSOTMulti") & ""
            ls_DirectMarkup = dr_Results.Rows(0).Item("FSDirectMulti") & ""
            ls_BRMarkup = dr_Results.Rows(0).Item("FSBRMarkup") & ""

            ' A fee schedule bill rate that is present and nonzero is the fixed-rate path.
            ' Example: FSBillRate 100 with overtime and FSOTMulti 1.5 gives 150.
            If ls_BR <> "" And ls_BR <> "0" Then

                Select Case chkOT.CheckState
                    Case CheckState.Checked   'Overtime

                        If ls_OTMarkup <> "" And ls_OTMarkup <> "0" Then    'apply OT markup

                            Dim ls_OnTimeRate As String
                            ls_OnTimeRate = dr_Results.Rows(0).Item("FSBillRate") & ""
                            If ls_OnTimeRate = "" Then ls_OnTimeRate = dr_Results.Rows(0).Item("Employee_1.EmpBillRate")

                            mskBR.Text = CDbl(ls_OnTimeRate) * CDbl(dr_Results.Rows(0).Item("FSOTMulti"))

                            ls_Cost = dr_Results.Rows(0).Item("FSCostRate") & ""
                            ' An empty or zero FSCostRate falls back to Employee_1's
                            ' overhead-scaled EmpOTCostRate. Example: 40 × 1.5 gives a cost of 60.
                            ' If both are empty or zero, mskCR is left unchanged.
                            If ls_Cost = "" Or ls_Cost = "0" Then ls_Cost = dr_Results.Rows(0).Item("EmpOTCostRate") & ""

                            ls_Cost = Trim(ls_Cost) & ""
                            If ls_Cost = "" Or ls_Cost = "0" Then
                            Else
                                mskCR.Text = CDbl(ls_Cost) * CDbl(dr_Results.Rows(0).Item("FSOTMulti"))
                            End If

                        Else                             'do not apply OT markup
                            ' Without an overtime multiplier, overtime uses the plain fee schedule
                            ' rates, the same as regular time.
                            mskBR.Text = dr_Results.Rows(0).Item("FSBillRate")
                            If Not IsDBNull(dr_Results.Rows(0).Item("FSCostRate")) Then
                                If dr_Results.Rows(0).Item("FSCostRate") <> 0 Then
                                    mskCR.Text = dr_Results.Rows(0).Item("FSCostRate")
                                End If
                            End If
                        End If

                    Case Else     'not in OT mode
                        mskBR.Text = dr_Results.Rows(0).Item("FSBillRate")

                        If Not IsDBNull(dr_Results.Rows(0).Item("FSCostRate")) Then
                            If dr_Results.Rows(0).Item("FSCostRate") <> 0 Then
                                mskCR.Text = dr_Results.Rows(0).Item("FSCostRate")
                            End If
                        End If
                End Select

            ElseIf chkOT.CheckState = CheckState.Checked And ls_OTMarkup <> "" Then        'employee has no bill rate but OT

                ' Reached when the fee schedule bill rate is empty or zero, overtime is checked
                ' and FSOTMulti is filled. The base rate is the group employee's EmpBillRate or,
                ' when that is null, the directly named employee's bill rate.
                Dim ls_OnTimeRate As String
                ls_OnTimeRate = dr_Results.Rows(0).Item("FSBillRate") & ""
                If ls_OnTimeRate = "" Or ls_OnTimeRate = "0" Then ls_OnTimeRate = If(IsDBNull(dr_Results.Rows(0).Item("EmpBillRate")), dr_Results.Rows(0).Item("EmpDirectBillRate"), dr_Results.Rows(0).Item("EmpBillRate"))

                mskBR.Text = CDbl(ls_OnTimeRate) * CDbl(dr_Results.Rows(0).Item("FSOTMulti"))

                ls_Cost = dr_Results.Rows(0).Item("FSCostRate") & ""
                ' The cost follows the same fallback and multiplier as the fixed-rate overtime
                ' path.
                If ls_Cost = "" Or ls_Cost = "0" Then ls_Cost = dr_Results.Rows(0).Item("EmpOTCostRate") & ""

                ls_Cost = Trim$(ls_Cost) & ""
                If ls_Cost = "" Or ls_Cost = "0" Then
                Else
                    mskCR.Text = CDbl(ls_Cost) * CDbl(dr_Results.Rows(0).Item("FSOTMulti"))
                End If

            Else            'not in OT mode

                ' The bill rate is derived from the employee. FSBRMarkup multiplies the bill rate,
                ' for example 80 × 1.25 = 100. Otherwise FSDirectMulti multiplies the
                ' overhead-scaled cost rate, for example 40 × 2.5 = 100. If neither column is
                ' filled, mskBR is unchanged.
                If ls_BRMarkup <> "" Then
                    mskBR.Text = CDbl(If(IsDBNull(dr_Results.Rows(0).Item("EmpBillRate")), dr_Results.Rows(0).Item("EmpDirectBillRate"), dr_Results.Rows(0).Item("EmpBillRate"))) * _
                                            CDbl(dr_Results.Rows(0).Item("FSBRMarkup"))
                ElseIf ls_DirectMarkup <> "" Then
                    mskBR.Text = CDbl(If(IsDBNull(dr_Results.Rows(0).Item("EmpCostRate")), dr_Results.Rows(0).Item("EmpDirectCostRate"), dr_Results.Rows(0).Item("EmpCostRate"))) * _
                                      CDbl(dr_Results.Rows(0).Item("FSDirectMulti"))
                End If

                ' A nonzero fee schedule cost rate overrides mskCR on this path. A null or zero
                ' one leaves the box as it was.
                If Not IsDBNull(dr_Results.Rows(0).Item("FSCostRate")) Then
                    If dr_Results.Rows(0).Item("FSCostRate") <> 0 Then
                        mskCR.Text = dr_Results.Rows(0).Item("FSCostRate")
                    End If
                End If
            End If

            dr_Results = Nothing
        End If

        ' Leaving here keeps the normal path out of the handler below. The explicit cursor reset
        ' happens only on error.
        Exit Sub

ProcError:
        ' Passes the error number, its message and this procedure's name to the shared handler.
        ' After the handler returns, the wait cursor is restored.
        gp_ErrHandler(Err.Number, ErrorToString(), "fp_FeeSchedCheck", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default          'change cursor to Default Arrow

    End Sub

#End Region

#End Region

End Class
