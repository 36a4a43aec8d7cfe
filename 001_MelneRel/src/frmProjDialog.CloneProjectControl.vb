' Handles contract-type entry in one combo box and copies "control" rows from a source project or
' employee to the other members of a group chosen in cmbProjGrp. The key handler turns a single
' letter into a contract type, and the Validating handler rejects any text outside a fixed list.
' Both clone routines run the same steps in order: read the group's member IDs, delete the
' existing control rows of every member except the source, read the source's control rows, then
' insert one copy per member per row while msgForm shows progress. The grid layout handler picks
' its columns from SetViewBY.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmProjDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects which group columns the cmbProjGrp layout handler configures: Employee uses
    ''' EGID/EGName, Project uses PGID/PGName.
    ''' </summary>
    Public Enum ViewBY
        Project = 0
        Employee = 1
    End Enum

    ''' <summary>
    ''' Only MERGE is set explicitly, so SETAMount, ProjectPhase and CLONE_PRJCTRL take 2, 3 and 4.
    ''' </summary>
    Public Enum DlgType
        MERGE = 1
        SETAMount
        ProjectPhase
        CLONE_PRJCTRL
    End Enum


    ''' <summary>
    ''' Each recognised letter, in either case, replaces the whole combo text with one contract
    ''' type. Setting Handled keeps the typed character out of the box.
    ''' </summary>
    Private Sub cmbContractType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbContractType.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Errors from setting the combo text are ignored, so a bad keystroke never raises.
        On Error Resume Next
        Select Case KeyAscii

            'F,f
            Case 70, 102
                cmbContractType.Text = "Fixed"
                eventArgs.Handled = True
                'H,h
            Case 72, 104
                cmbContractType.Text = "Hourly"
                eventArgs.Handled = True
                'M,m
            Case 77, 109
                cmbContractType.Text = "Marketing"
                eventArgs.Handled = True
                'O,o
            Case 79, 111
                cmbContractType.Text = "Overhead"
                eventArgs.Handled = True
                'P,p
            Case 80, 112
                cmbContractType.Text = "Percentage"
                eventArgs.Handled = True
                'R,r
            Case 82, 114
                cmbContractType.Text = "Recurring"
                eventArgs.Handled = True
                'Case All else
            Case 9
            ' Tab (9) is left unhandled so focus can move on. Every other key is swallowed through
            ' Handled = True.
            Case Else
                KeyAscii = 0
                eventArgs.Handled = True

        End Select
    End Sub

    ''' <summary>
    ''' The three longer types ("Hourly Not to Exceed", "Recurring With Cap", "Recurring + Expense")
    ''' have no shortcut letter and pass only if picked from the list. Comparison is on trimmed text
    ''' and is case-sensitive, so "fixed" fails.
    ''' </summary>
    Private Sub cmbContractType_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbContractType.Validating
        If cmbContractType.Text.Trim <> "Fixed" And cmbContractType.Text.Trim <> "Hourly" And _
            cmbContractType.Text.Trim <> "Hourly Not to Exceed" And _
            cmbContractType.Text.Trim <> "Marketing" And cmbContractType.Text.Trim <> "Overhead" And _
            cmbContractType.Text.Trim <> "Percentage" And cmbContractType.Text.Trim <> "Recurring" And _
            cmbContractType.Text.Trim <> "Recurring With Cap" And cmbContractType.Text.Trim <> "Recurring + Expense" Then
            MessageBox.Show("Please select a valid Contract Type.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling keeps focus in the combo until a listed value is present.
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the current ProjectID's ProjectControl rows to every other project in the selected
    ''' project group, first removing what those projects already have. It exits silently if the
    ''' group has no members or the source has no control rows. In that second case the other
    ''' members' rows have already been deleted.
    ''' </summary>
    Private Sub cmdCloneProjectCtrl_Click()
        Dim sPGID As String
        Dim adoPrimaryRS As OleDbDataAdapter
        Dim strSQL As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iNoCounter As Integer
        Dim avProjIDArray() As String
        Dim strIDs As String
        Dim strActualProjID As String
        Dim iNoOfRows As Integer
        Dim dt As DataTable
        Dim dtProjCtrl As DataTable
        ' The group ID is read from the display text only when a row is active. Otherwise sPGID
        ' stays Nothing and the query below is given an empty string.
        If Not cmbProjGrp.ActiveRow Is Nothing Then
            sPGID = cmbProjGrp.Text.Trim
        End If
        Dim strActiveProject As String = cmbProjGrp.Value
        If strActiveProject Is Nothing Then
            MessageBox.Show("Please select a project first", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProjGrp.Focus()
            Exit Sub
        ElseIf strActiveProject.Trim = "" Then
            MessageBox.Show("Please select a project first", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProjGrp.Focus()
            Exit Sub
        End If
        strSQL = "SELECT ProjectID from ProjectGroupDetail WHERE PGID = ?;"

        'Get the projID list for the projgroup
        dt = New DataTable
        adoPrimaryRS = New OleDbDataAdapter(strSQL, cnGlobal)
        ' OleDb parameters are positional, so the "?" name does not matter, only the order.
        adoPrimaryRS.SelectCommand.Parameters.AddWithValue("?", If(sPGID, ""))
        adoPrimaryRS.Fill(dt)
        iNoOfRows = dt.Rows.Count
        'Set the primary recordset for the specified projID
        If iNoOfRows < 1 Then
            dt = Nothing
            adoPrimaryRS = Nothing
            Exit Sub
        Else
            ' The array is sized to every group row, but the source project's slot is never filled
            ' and stays Nothing. The insert loop uses this to skip it.
            ReDim avProjIDArray(iNoOfRows - 1)
            strIDs = ""
            For i = 0 To iNoOfRows - 1
                strActualProjID = dt.Rows(i).Item("ProjectID") & ""
                ' The comparison ignores case, so the source project is excluded from both the
                ' delete list and the copy targets.
                If strActualProjID.ToUpper = ProjectID.ToUpper Then
                    'DO nothing
                Else
                    ' A comma is added only when an ID already exists, so skipping the first row
                    ' leaves no leading comma. For example, members A, SRC and B give 'A','B'.
                    If strIDs <> "" Then
                        strIDs = strIDs & ","
                    End If
                    avProjIDArray(i) = dt.Rows(i).Item("ProjectID")
                    ' Single quotes are doubled because the IDs are placed straight into the IN
                    ' list rather than bound as parameters.
                    strIDs = strIDs & "'" & Replace(strActualProjID, "'", "''") & "'"
                End If
            Next
            dt = Nothing
            adoPrimaryRS = Nothing
            If strIDs <> "" Then
                strSQL = "DELETE FROM ProjectControl WHERE ProjectID IN(" & strIDs & ");"
                'Execute the strSQL
                gf_ExecuteQuery(strSQL)
            End If

            'Now Set the recordset for the specified object.
            dtProjCtrl = New DataTable
            strSQL = "SELECT * From ProjectControl WHERE ProjectID = ?;"
            adoPrimaryRS = New OleDbDataAdapter(strSQL, cnGlobal)
            adoPrimaryRS.SelectCommand.Parameters.AddWithValue("?", ProjectID)
            adoPrimaryRS.Fill(dtProjCtrl)
            If dtProjCtrl.Rows.Count < 1 Then
                adoPrimaryRS = Nothing
                dt = Nothing
                Exit Sub
            Else

                iNoCounter = 0
                ' k counts every member/row pair, including the source's skipped pairs. For
                ' example, 4 members and 3 control rows give k = 12 and Maximum = 13, while only 9
                ' inserts run.
                k = iNoOfRows * dtProjCtrl.Rows.Count
                With msgForm.DefInstance
                    .pbProg.Visible = False
                    .cmdCancel.Visible = False
                    .txtProg.Visible = True
                    .Show()
                    .Visible = True
                    .pbconv.Maximum = k + 1
                End With
                For i = 0 To iNoOfRows - 1
                    For j = 0 To dtProjCtrl.Rows.Count - 1
                        strSQL = "INSERT INTO ProjectControl" & _
                        "(ProjectControlID,ProjectID,LastUpdated,ControlType,ControlID) "
                        ' SQL Server gets a quoted '{guid}' string. The other provider gets the
                        ' {guid {...}} literal form used by Jet SQL.
                        If gs_DataProvider = "SQL" Then
                            strSQL = strSQL & "VALUES('{" & System.Guid.NewGuid().ToString() & "}',"
                        Else
                            strSQL = strSQL & _
                            "VALUES({guid {" & System.Guid.NewGuid().ToString() & "}},"
                        End If
                        ' For the source project's slot this yields '' because of the & "" on
                        ' Nothing, but that statement is never executed.
                        strSQL = strSQL & "'" & Replace(avProjIDArray(i) & "", "'", "''") & "',"
                        ' LastUpdated is the current UTC time: a quoted ISO string for SQL Server,
                        ' otherwise an unquoted number from gf_GetDecimalDate.
                        If gs_DataProvider = "SQL" Then
                            strSQL = strSQL & "'" & gf_ConvertDateToISOFormat(System.TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)) & "',"
                        Else
                            strSQL = strSQL & "" & gf_GetDecimalDate((System.TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now))) & ","
                        End If

                        ' ControlType is appended without quotes, so its text form goes in as a
                        ' literal. ControlID is quoted with its quotes doubled.
                        strSQL = strSQL & _
                        dtProjCtrl.Rows(j).Item("ControlType") & "," & _
                        "'" & Replace(dtProjCtrl.Rows(j).Item("ControlID") & "", "'", "''") & "');"
                        If avProjIDArray(i) & "" = "" Then
                            'do nothing
                        Else
                            'Execute the strSQL
                            gf_ExecuteQuery(strSQL)
                        End If
                        With msgForm.DefInstance
                            ' The value is set before the increment, so it peaks at k - 1, below
                            ' Maximum k + 1, and the label's last reading is (k-1)/k.
                            .pbconv.Value = iNoCounter
                            .txtProg.Text = iNoCounter & "/" & k
                            iNoCounter = iNoCounter + 1
                            ' DoEvents repaints the progress form between inserts. It also lets
                            ' other UI events run while the loop is still going.
                            System.Windows.Forms.Application.DoEvents()
                        End With
                    Next
                Next
                ' The progress form is closed only on the success path. Both early exits happen
                ' before it is shown.
                msgForm.DefInstance.Close()
                adoPrimaryRS = Nothing
                dtProjCtrl = Nothing

                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the project clone for employees: it copies EmployeeControl rows from the current
    ''' EmployeeID to the other members of the employee group. The group ID is still read from
    ''' cmbProjGrp, whose columns become EGID/EGName when the view is Employee.
    ''' </summary>
    Private Sub cmdCloneEmpCtrl_Click()
        Dim sPGID As String
        Dim adoPrimaryRS As OleDbDataAdapter
        Dim strSQL As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iNoCounter As Integer
        Dim avEmpIDArray() As String
        Dim strIDs As String
        Dim strActualEmpID As String
        Dim iNoOfRows As Integer
        Dim dt As DataTable
        Dim dtEmpCtrl As DataTable
        If Not cmbProjGrp.ActiveRow Is Nothing Then
            sPGID = cmbProjGrp.Text.Trim
        End If
        Dim strActiveEmp As String = cmbProjGrp.Value
        If strActiveEmp Is Nothing Then
            ' The word shown for "employee" comes from the first entry of gs_Employee_CusLabels.
            MessageBox.Show("Please select a " & gs_Employee_CusLabels(0) & " first", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProjGrp.Focus()
            Exit Sub
        ElseIf strActiveEmp.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Employee_CusLabels(0) & " first", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProjGrp.Focus()
            Exit Sub
        End If
        strSQL = "SELECT EmployeeID from EmployeeGroupDetail WHERE EGID = ?;"

        'Get the EmpID list for the Empgroup
        dt = New DataTable
        adoPrimaryRS = New OleDbDataAdapter(strSQL, cnGlobal)
        ' As in the project routine, a missing active row leaves sPGID as Nothing, and the group
        ' lookup then runs with an empty string.
        adoPrimaryRS.SelectCommand.Parameters.AddWithValue("?", If(sPGID, ""))
        adoPrimaryRS.Fill(dt)
        iNoOfRows = dt.Rows.Count
        'Set the primary recordset for the specified EmpID
        If iNoOfRows < 1 Then
            dt = Nothing
            adoPrimaryRS = Nothing
            Exit Sub
        Else
            ReDim avEmpIDArray(iNoOfRows - 1)
            strIDs = ""
            For i = 0 To iNoOfRows - 1
                strActualEmpID = dt.Rows(i).Item("EmployeeID") & ""
                ' The current employee is left out of both the delete list and the inserts, and
                ' its array slot stays Nothing.
                If strActualEmpID.ToUpper = EmployeeID.ToUpper Then
                    'DO nothing
                Else
                    If strIDs <> "" Then
                        strIDs = strIDs & ","
                    End If
                    avEmpIDArray(i) = dt.Rows(i).Item("EmployeeID")
                    strIDs = strIDs & "'" & Replace(strActualEmpID, "'", "''") & "'"
                End If
            Next
            dt = Nothing
            adoPrimaryRS = Nothing
            If strIDs <> "" Then
                ' The delete runs before the source rows are checked, so an employee with no
                ' control rows leaves every other member with none.
                strSQL = "DELETE FROM EmployeeControl WHERE EmployeeID IN(" & strIDs & ");"
                'Execute the strSQL
                gf_ExecuteQuery(strSQL)
            End If

            'Now Set the recordset for the specified object.
            dtEmpCtrl = New DataTable
            strSQL = "SELECT * From EmployeeControl WHERE EmployeeID = ?;"
            adoPrimaryRS = New OleDbDataAdapter(strSQL, cnGlobal)
            adoPrimaryRS.SelectCommand.Parameters.AddWithValue("?", EmployeeID)
            adoPrimaryRS.Fill(dtEmpCtrl)
            If dtEmpCtrl.Rows.Count < 1 Then
                adoPrimaryRS = Nothing
                dt = Nothing
                Exit Sub
            Else

                iNoCounter = 0
                ' The progress total counts all member/row pairs, including the skipped source
                ' employee, exactly as in the project routine.
                k = iNoOfRows * dtEmpCtrl.Rows.Count
                With msgForm.DefInstance
                    .pbProg.Visible = False
                    .cmdCancel.Visible = False
                    .txtProg.Visible = True
                    .Show()
                    .Visible = True
                    .pbconv.Maximum = k + 1
                End With
                For i = 0 To iNoOfRows - 1
                    For j = 0 To dtEmpCtrl.Rows.Count - 1
                        strSQL = "INSERT INTO EmployeeControl" & _
                        "(EmployeeControlID,EmployeeID,LastUpdated,ControlType,ControlID) "
                        ' GUID and date formats switch on gs_DataProvider in the same way as the
                        ' project clone, so the two routines must be changed together.
                        If gs_DataProvider = "SQL" Then
                            strSQL = strSQL & "VALUES('{" & System.Guid.NewGuid().ToString() & "}',"
                        Else
                            strSQL = strSQL & _
                            "VALUES({guid {" & System.Guid.NewGuid().ToString() & "}},"
                        End If
                        strSQL = strSQL & "'" & Replace(avEmpIDArray(i) & "", "'", "''") & "',"
                        If gs_DataProvider = "SQL" Then
                            strSQL = strSQL & "'" & gf_ConvertDateToISOFormat(System.TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)) & "',"
                        Else
                            strSQL = strSQL & "" & gf_GetDecimalDate((System.TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now))) & ","
                        End If

                        strSQL = strSQL & _
                        dtEmpCtrl.Rows(j).Item("ControlType") & "," & _
                        "'" & Replace(dtEmpCtrl.Rows(j).Item("ControlID") & "", "'", "''") & "');"
                        ' The source employee's pairs are skipped here, but the counter below
                        ' still advances for them.
                        If avEmpIDArray(i) & "" = "" Then
                            'do nothing
                        Else
                            'Execute the strSQL
                            gf_ExecuteQuery(strSQL)
                        End If
                        With msgForm.DefInstance
                            .pbconv.Value = iNoCounter
                            .txtProg.Text = iNoCounter & "/" & k
                            iNoCounter = iNoCounter + 1
                            System.Windows.Forms.Application.DoEvents()
                        End With
                    Next
                Next
                msgForm.DefInstance.Close()
                adoPrimaryRS = Nothing
                dtEmpCtrl = Nothing

                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires when the combo's grid layout is built, so SetViewBY must already be set to make the
    ''' right column names exist. Any other value leaves captions and widths unchanged.
    ''' </summary>
    Private Sub cmbProjGrp_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjGrp.InitializeLayout
        Dim lBands As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim lItem As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim lLayout As Infragistics.Win.UltraWinGrid.UltraGridLayout
        lLayout = e.Layout
        lBands = lLayout.Bands(0)
        Select Case SetViewBY
            Case ViewBY.Employee
                lItem = lBands.Columns("EGID")
                lItem.Header.Caption = "ID"
                lItem.Width = 130
                lItem = lBands.Columns("EGName")
                lItem.Header.Caption = "Name"
                lItem.Width = 200
            Case ViewBY.Project
                lItem = lBands.Columns("PGID")
                lItem.Header.Caption = "ID"
                lItem.Width = 130
                lItem = lBands.Columns("PGName")
                lItem.Header.Caption = "Name"
                lItem.Width = 200
        End Select
        With lBands
            ' Extended selection lets the user pick several rows with Shift or Ctrl, while the
            ' clone routines read only the active row's text and Value.
            .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        End With
        lBands = Nothing
        lLayout = Nothing
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
End Class
