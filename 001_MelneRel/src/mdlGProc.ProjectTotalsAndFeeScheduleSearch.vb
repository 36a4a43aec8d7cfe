' Helpers for input handling, project totals and fee-schedule lookups. gp_DoNumKeyPress filters
' keystrokes for numeric textboxes, and gp_ddkeyup2 scrolls an Infragistics dropdown and forces a
' prefix onto the active grid cell. gp_RefreshProjectTotals recomputes a project's summary columns
' from TimeEntry, ExpenseLog, TransactionTable and Payment rows and saves them back. Given
' "GETALLPROJECTS", it loads every id and jumps repeatedly into the same ProcessProject block
' through GoTo labels, updating a progress form and checking gb_CancelPressed between projects.
' The three fee lookups build the same style of RowFilter on a caller's DataView; gf_EFSSearch
' returns its results through the shared gs_EfsArray, so callers read that array right after the
' call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Module mdlGProc

    ''' <summary>
    ''' The result goes back through the ByRef KeyAscii: the caller reads it back, and a value of 0
    ''' means the key is rejected. t is late bound, so any object with Text, SelectionStart and
    ''' SelectionLength can be passed.
    ''' </summary>
    Public Sub gp_DoNumKeyPress(ByRef t As Object, ByRef KeyAscii As Short)

        'This procedure is used to validate and format numeric input.
        'It can be passed any type of textbox but allows only numbers,
        'decimals, and commas with the restriction that only one decimal point
        'can be entered.

        'To filter for only actual digit characters to be entered, just
        'insert the following statement before calling this procedure with
        '   KeyAscii=0


        'Check to see if the key pressed was a Backspace or anything else that is a control key.
        'If it is, then exit the sub.
        If KeyAscii < 32 Then
            ' Codes under 32, such as backspace (8), are returned unchanged so editing keys keep
            ' working.
            Exit Sub
        End If

        'This check prevents users from entering multiple
        'decimal points.
        If KeyAscii = 46 Then
            ' Code 46 is the period. InStr is 1-based and returns 0 when there is no match, so any
            ' existing period in the text rejects a second one, even if the current selection
            ' covers the first.
            Dim DecimalCheck As Short
            DecimalCheck = InStr(1, t.Text, ".")
            If DecimalCheck > 0 Then
                KeyAscii = 0
                Exit Sub
            End If
        End If

        'Check to see if the key pressed was a number.  If so exit the sub.
        If KeyAscii >= 48 And KeyAscii <= 57 Then
        ElseIf (KeyAscii = 46) Then
        ElseIf KeyAscii = 45 And t.SelectionStart = 0 Then
        ElseIf KeyAscii = 44 Then
        Else
            'If it is not a number, a decimal, or a negative then
            'set the KeyAscii equal to zero.  I'm not sure why you would need
            'to do this for a decimal.
            KeyAscii = 0
        End If

        'If the user enters a minus sign the best way to get rid of it
        'is stop them from typing it in the first place.  The following line
        'disallows entering a minus sign if there is one already in the string.
        If (Mid(t.Text, t.SelectionStart + t.SelectionLength + 1, 1) = "-") Then
            ' Mid is 1-based while SelectionStart is 0-based, so this reads the character just
            ' after the caret or selection. Example: text "-5" with the caret at 0 gives
            ' Mid("-5",1,1) = "-", so the key is rejected and nothing can be typed in front of the
            ' sign. A minus itself is accepted above only when the caret is at position 0.
            KeyAscii = 0
        End If

    End Sub

    ''' <summary>
    ''' Meant for a key-up handler on a grid cell tied to a dropdown. It filters key codes, scrolls
    ''' the dropdown and, when sPrefix is non-empty, makes sure the cell text starts with it.
    ''' </summary>
    Public Sub gp_ddkeyup2(ByVal KeyCode As Integer, ByVal ddControlName As Infragistics.Win.UltraWinGrid.UltraDropDown, ByVal gridname As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal sPrefix As String)
        '******************************************************************
        '  Used to look up values in a list when keys are pressed
        '
        '******************************************************************


        If KeyCode = 262144 Or KeyCode = 17 Then Exit Sub ' Ignores CTRL key on its own

        ' Works as a filter: only codes 32, 48–90, 96–111 and 186–228 reach the code below; every
        ' other range exits.
        Select Case KeyCode
            Case Is < 32 ' Ignores any other non-printing keys
                Exit Sub
            Case 33 To 47
                Exit Sub
            Case 91 To 95
                Exit Sub
            Case 112 To 185
                Exit Sub
            Case Is > 228
                Exit Sub
            Case Else
                '***************************************************************
                '  Only passes on the printable and Numpad keys
                '***************************************************************
        End Select

        'Move to nearest name
        On Error Resume Next

        ' Errors are suppressed from here on, so a missing ActiveRow or ActiveCell just skips that
        ' statement. The scroll position is set two rows before the active row, so with row index
        ' 10 the position becomes 8.
        ddControlName.ActiveRowScrollRegion.ScrollPosition = ddControlName.ActiveRow.Index - 2

        Dim sTemp As String
        sTemp = gridname.ActiveCell.Text & ""

        ' A cell that already starts with the prefix is left alone. Otherwise the prefix is
        ' prepended. Example: prefix "P-" with a first typed character "1" gives "P-1", and
        ' SelStart = 2 + 1 = 3 puts the caret at the end, after the typed character.
        If sPrefix <> "" Then
            If gridname.ActiveCell.Text.StartsWith(sPrefix) Then
                Exit Sub
            Else
                ' Grid events are turned off while Value is rewritten, so the change does not fire
                ' the grid's event handlers again. Because of Resume Next, the re-enable line
                ' still runs if a line between them fails.
                gridname.EventManager.AllEventsEnabled = False
                Dim temp As String = gridname.ActiveCell.Text
                gridname.ActiveCell.Value = sPrefix & temp
                gridname.ActiveCell.SelStart = sPrefix.Length + 1
                gridname.ActiveCell.SelLength = 0
                gridname.EventManager.AllEventsEnabled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' project is ByRef. In batch mode it is overwritten with each id in turn, so the caller's
    ''' variable ends holding the last processed id.
    ''' </summary>
    Public Sub gp_RefreshProjectTotals(ByRef project As String)

        '****************************************************************
        '
        'This procedure resummarizes the project totals on projects.  Passing "getallprojects" in the sub will
        'resummarize all projects in the data file.
        '
        '****************************************************************

        On Error GoTo errHandler

        Dim cnDB As OleDbConnection
        Dim rsProject As DataRow
        Dim exHours As Double
        Dim aHours As Double
        Dim laborcost As Double
        Dim extralaborcost As Double
        Dim NonReimbExpCost As Double
        Dim ReimbExpCost As Double
        Dim TotalLaborCost As Double
        Dim TotalExpCost As Double
        Dim TotalLaborBillAmt As Double
        Dim TotalExpBillAmt As Double
        Dim qResult As Double
        Dim TotalAmtBilled As Double
        Dim amtPaid As Double
        Dim retainer As Double
        Dim totalcost As Double
        Dim AmtBillable As Double
        Dim extralaborbillamt As Double
        Dim laborbillamt As Double
        Dim sSQL As String
        ' Updating marks batch mode for the shared ProcessProject block. It decides whether that
        ' block jumps back to ProjectDone or falls through to exitHandler, and how a missing
        ' project row is handled.
        Dim Updating As String = ""

        '**************************************************
        '
        '  If subroutine is called with "GETALLPROJECTS", all projects are summarized
        'and the current one is skipped over
        '
        '**************************************************
        If project = "" Then
            ' An empty id leaves before any connection is opened.
            Exit Sub
        End If

        Dim sFormatString As String
        sFormatString = String.Format("Currency")

        'Open a database connection
        cnDB = New OleDbConnection
        ' A single connection serves every query and update in the run, batch or single.
        ' exitHandler closes it.
        cnDB.ConnectionString = gs_ConnectString
        cnDB.Open()

        ' Reset so that an earlier cancel does not stop this run; the flag is checked after each
        ' project is saved.
        gb_CancelPressed = False

        If project = "GETALLPROJECTS" Then
            Updating = "GETALLPROJECTS"
            msgForm.DefInstance.cmdCancel.Visible = True
            msgForm.DefInstance.Show()
            mdlGDatabase.gp_SetTopMsgForm("Updating Project Totals (this could take some time)...", 99)
            Dim rownum As Short
            Dim totalrows As Integer
            Dim ProjectArray() As String
            rownum = 0
            sSQL = "SELECT ProjectID FROM Project;"
            Dim cmdDB As New OleDbCommand
            Dim rsDB As OleDbDataReader
            With cmdDB
                .CommandType = CommandType.Text
                .Connection = cnDB
                .CommandText = sSQL
                ' The timeout comes from the registry setting, with "90" passed as the default
                ' argument.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL",  "CommandTimeOut" , "90")
                rsDB = .ExecuteReader
            End With

            ' The array starts with two slots and is grown by one after each read, so it keeps one
            ' spare slot past the last id. With 3 projects, indices 0–2 hold ids, the array has 4
            ' elements and totalrows is 3.
            ReDim ProjectArray(1)
            Do While rsDB.Read
                ProjectArray(totalrows) = rsDB("ProjectID") & ""
                totalrows = totalrows + 1
                ReDim Preserve ProjectArray(totalrows)
            Loop
            ' The reader must be closed before ProcessProject runs other commands on the same
            ' connection. An open reader causes the "Connection is busy" error handled in
            ' errHandler.
            rsDB.Close()

            Dim starttime As Object = VB.Timer
            Dim currentrow As Short
            Dim screenrow As Short
            Dim TheElapsedTime As String
            Dim procent As Double
            Dim RemainingTimeInSeconds As Object
            Dim Remainingmintes As Object
            Dim RemainingSeconds As Object
            Dim RemainingTime As Object

            ' An empty Project table closes the progress form and exits without processing
            ' anything.
            If totalrows < 1 Then
                msgForm.DefInstance.Close()
                MessageBox.Show("There are no Projects in your data file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo exitHandler
            End If

            Dim myCounter As Integer = 0
            ' This Do has no exit condition. Each pass jumps to ProcessProject, which returns via
            ' GoTo ProjectDone after saving. The routine leaves through exitHandler once the last
            ' index is done, or when ProcessProject falls through after a cancel.
            Do
NextProject:
                project = ProjectArray(myCounter)
                GoTo ProcessProject
ProjectDone:

                screenrow = screenrow + 1
                currentrow = currentrow + 1
                rownum = rownum + 1
                ' Despite the variable names, elapsed seconds are measured here, and
                ' Remainingmintes holds the remaining seconds. Example: 30 s after 10 of 100
                ' projects gives 30 / 10 * 90 = 270 s, shown as "4 mins 30 secs". Until CInt
                ' rounds the elapsed time to at least 1, the time text is not set.
                RemainingTimeInSeconds = CInt(VB.Timer - starttime)
                Remainingmintes = ""
                If RemainingTimeInSeconds > 0 Then
                    Remainingmintes = RemainingTimeInSeconds / screenrow * (totalrows - screenrow) ' In Seconds
                    Remainingmintes = CInt(Remainingmintes)
                    RemainingTime = Remainingmintes \ 60 ' Remaining minutes from Remaining date/time seconds
                    RemainingSeconds = CInt(Remainingmintes Mod 60) ' Remaining Seconds from Remaining date/time seconds
                    TheElapsedTime = CStr(RemainingTime) & " mins " & CStr(RemainingSeconds) & " secs"
                End If

                ' The fraction is clamped to 0–1 and then scaled to a percent for the progress
                ' bar. Example: 25 of 200 gives 12.5.
                procent = CDbl(rownum / totalrows)
                If procent > 1 Then
                    procent = 1
                End If
                If procent < 0 Then
                    procent = 0
                End If

                procent = procent * 100
                msgForm.DefInstance.pbProg.Value = procent
                msgForm.DefInstance.txtProg.Text = "" & screenrow & "/" & totalrows & "  (" & TheElapsedTime & ")"


                ' DoEvents lets the progress form repaint and lets its cancel button be handled
                ' between projects.
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()

                myCounter = myCounter + 1

                ' myCounter has already been advanced, so passing totalrows - 1 means every id has
                ' been processed.
                If myCounter > totalrows - 1 Then
                    System.Windows.Forms.Application.DoEvents()
                    msgForm.DefInstance.Close()
                    System.Windows.Forms.Application.DoEvents()
                    MsgBox("Account summaries successfully updated.", MsgBoxStyle.Exclamation, "Update Completed")
                    GoTo exitHandler
                End If
            Loop


        End If

' Reached by falling through for a single project, or by GoTo from the batch loop. Each pass gets
' a fresh DataSet and command. OleDb binds parameters by position, and each query below has
' exactly one "?", so the one ProjectID parameter serves them all.
ProcessProject:
        Dim adProject As OleDbDataAdapter
        Dim ds As DataSet
        ds = New DataSet

        Dim cmd As New OleDbCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = cnDB
        cmd.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL",  "CommandTimeOut" , "90")
        cmd.Parameters.AddWithValue("@ProjectID", project)

        '*****************************************************
        '
        ' Select appropriate  field query information
        '
        '********************************************************
        sSQL = "SELECT ProjectID,calc_TotLaborCostWOExtra,calc_TotLaborCostExtra,Calc_Total_BHours,Calc_Total_AHours,calc_TotalLaborBillAmtWOExtra,calc_TotalExtraLaborBillAmt,calc_TotNonReimbExpCost,calc_TotReimbExpCost,calc_TotalExpBillAmt,calc_TotalAmtBilled,calc_TotalAmtPaid,calc_RetainerPaid,calc_TotalLaborCostAmt,calc_TotalExpCostAmt,ProjectCost,calc_TotalLaborBillAmt,calc_TotalAmtBillable,calc_TotalAmtOwed FROM Project WHERE ProjectID = ?"
        ' The command builder generates the update command from this SELECT, so the Update call
        ' further down writes the changed calc columns back. It relies on ProjectID being included
        ' as the row key.
        adProject = New OleDbDataAdapter(sSQL, cnDB)
        adProject.SelectCommand.Parameters.AddWithValue("@ProjectID", project)
        Dim objADcombuilder As New OleDbCommandBuilder(adProject)

        'Load the project Data Adapter
        adProject.Fill(ds, "Project")

        rsProject = Nothing
        If ds.Tables("Project").Rows.Count > 0 Then rsProject = ds.Tables("Project").Rows(0)

        ' An id with no row ends the routine here. The single-project path first disposes the
        ' adapter and DataSet and closes the connection.
        If rsProject Is Nothing Then
            If Updating = "GETALLPROJECTS" Then
                Exit Sub
            Else
                adProject.Dispose()
                ds.Dispose()
                cnDB.Close()
                cnDB = Nothing
                Exit Sub
            End If
        End If

        '*************************************************
        ' Get summaries for:
        '   Calc_Total_BHours
        '   Calc_Total_AHours
        '   calc_TotalLaborCostWOExtra
        '   calc_TotalExtraLaborCost
        '**************************************************

        '******************************************
        '
        ' Calc_Total_BHours
        ' calc_TotalLaborCostWOExtra
        '
        '*********************************************
        sSQL = "SELECT Sum(TimeEntry.TECostRate*TimeEntry.TEHours) AS qResult, "
        sSQL = sSQL & "Sum(TimeEntry.TEHours) as qTEHours, Sum(TimeEntry.aHours) as qaHours "
        sSQL = sSQL & "FROM timeentry "
        sSQL = sSQL & "WHERE (((TimeEntry.ProjectID)=?) "
        sSQL = sSQL & "AND ((TimeEntry.TEXtraWork)=0));"

        ' This query covers rows with TEXtraWork = 0. SUM over no rows returns NULL, hence each
        ' column's DBNull check falls back to 0. Cost is rate times hours summed per row.
        Dim ird As OleDbDataReader
        cmd.CommandText = sSQL
        ird = cmd.ExecuteReader
        ird.Read()
        If Not IsDBNull(ird.Item("qResult")) Then
            laborcost = ird.Item("qResult")
        Else
            laborcost = 0
        End If
        If Not IsDBNull(ird.Item("qTEHours")) Then
            exHours = ird.Item("qTEHours")
        Else
            exHours = 0
        End If
        If Not IsDBNull(ird.Item("qaHours")) Then
            aHours = ird.Item("qaHours")
        Else
            aHours = 0
        End If
        ird.Close()
        rsProject("calc_TotLaborCostWOExtra") = CDec(laborcost)


        '**************************************************
        '
        '   calc_TotalLaborCostExtra
        '   Calc_Total_BHours
        '
        '***************************************************
        sSQL = "SELECT Sum(TimeEntry.TECostRate*TimeEntry.TEHours) AS qResult, "
        sSQL = sSQL & "Sum(TimeEntry.TEHours) as qTEHours, Sum(TimeEntry.aHours) as qaHours "
        sSQL = sSQL & "From timeentry "
        sSQL = sSQL & "WHERE (((TimeEntry.ProjectID)=?) "
        ' The 0 and -1 filters split TimeEntry rows into normal and extra work. Costs from the two
        ' groups are stored separately, while hours from the extra group are added onto the totals
        ' from the first query.
        sSQL = sSQL & "AND ((TimeEntry.TEXtraWork)=-1));"

        cmd.CommandText = sSQL
        ird = cmd.ExecuteReader
        ird.Read()
        extralaborcost = 0
        If Not IsDBNull(ird.Item("qResult")) Then
            extralaborcost = ird.Item("qResult")
        End If
        If Not IsDBNull(ird.Item("qTEHours")) Then
            exHours = exHours + ird.Item("qTEHours")
        End If
        If Not IsDBNull(ird.Item("qaHours")) Then
            aHours = aHours + ird.Item("qaHours")
        End If
        ird.Close()

        rsProject("calc_TotLaborCostExtra") = CDec(extralaborcost)

        ' The hour totals span both groups. Example: 10 normal and 2 extra hours store 12.
        rsProject("Calc_Total_BHours") = CDec(exHours)
        rsProject("Calc_Total_AHours") = CDec(aHours)

        '**************************************************
        '
        '   calc_TotalLaborBillAmtWOExtra
        '
        '***************************************************
        sSQL = "SELECT Sum((TEBillRate*(1+((TETax1+TETax2+TETax3)/100)))*TEHours) AS qResult "
        sSQL = sSQL & "From timeentry "
        sSQL = sSQL & "WHERE (((TimeEntry.ProjectID)=?) "
        sSQL = sSQL & "AND ((TimeEntry.TEXtraWork)=0));"
        cmd.CommandText = sSQL
        laborbillamt = 0
        If Not IsDBNull(cmd.ExecuteScalar) Then
            laborbillamt = cmd.ExecuteScalar
        End If
        rsProject("calc_TotalLaborBillAmtWOExtra") = CDec(laborbillamt)

        '*************************************************
        '
        '  calc_TotalExtraLaborBillAmt
        '
        '************************************************
        sSQL = "SELECT Sum(([TEBillRate]*(1+((TETax1+TETax2+TETax3)/100)))*[TEHours]) AS qResult "
        sSQL = sSQL & "From timeentry "
        sSQL = sSQL & "WHERE (((TimeEntry.ProjectID)=?) "
        sSQL = sSQL & "AND ((TimeEntry.TEXtraWork)=-1));"
        cmd.CommandText = sSQL
        extralaborbillamt = 0
        If Not IsDBNull(cmd.ExecuteScalar) Then
            extralaborbillamt = cmd.ExecuteScalar
        End If
        rsProject("calc_TotalExtraLaborBillAmt") = CDec(extralaborbillamt)

        '*************************************************
        '
        '  calc_TotNonReimbExpCost
        '
        '************************************************
        NonReimbExpCost = 0
        ReimbExpCost = 0
        TotalExpBillAmt = 0
        ' Expense cost is unit cost times units. ELBillable = 0 selects the non-reimbursable rows.
        sSQL = "SELECT Sum(ELCost*ELUnits) AS qResult "
        sSQL = sSQL & "From ExpenseLog "
        sSQL = sSQL & "WHERE (((ExpenseLog.ProjectID)=?) "
        sSQL = sSQL & "AND ((ExpenseLog.ELBillable)=0));"
        cmd.CommandText = sSQL
        NonReimbExpCost = 0
        If Not IsDBNull(cmd.ExecuteScalar) Then
            NonReimbExpCost = cmd.ExecuteScalar
        End If
        rsProject("calc_TotNonReimbExpCost") = CDec(NonReimbExpCost)



        '*************************************************
        '
        '  calc_TotReimbExpCost
        '
        '************************************************
        sSQL = "SELECT Sum(ELCost*ELUnits) AS qResult "
        sSQL = sSQL & "From ExpenseLog "
        sSQL = sSQL & "WHERE (((ExpenseLog.ProjectID)=?) "
        sSQL = sSQL & "AND ((ExpenseLog.ELBillable)=-1));"
        cmd.CommandText = sSQL
        ReimbExpCost = 0
        If Not IsDBNull(cmd.ExecuteScalar) Then
            ReimbExpCost = cmd.ExecuteScalar
        End If
        rsProject("calc_TotReimbExpCost") = CDec(ReimbExpCost)

        '*************************************************
        '
        '   calc_TotalExpBillAmt
        '
        '************************************************
        sSQL = "SELECT Sum(ExpenseLog.ELChgAmt) AS qResult "
        sSQL = sSQL & "From ExpenseLog "
        sSQL = sSQL & "WHERE (((ExpenseLog.ProjectID)=?) "
        sSQL = sSQL & "AND ((ExpenseLog.ELBillable)=-1));"
        cmd.CommandText = sSQL
        TotalExpBillAmt = 0
        If Not IsDBNull(cmd.ExecuteScalar) Then
            TotalExpBillAmt = cmd.ExecuteScalar
        End If
        rsProject("calc_TotalExpBillAmt") = CDec(TotalExpBillAmt)

        '*************************************************
        '
        '   calc_TotalAmtBilled
        '   calc_TotalAmtpaid
        '
        '************************************************
        Dim rdInvoiceApp As OleDbDataReader
        Dim rdInvoice As OleDbDataReader
        Dim rsInvoice As DataRow
        Dim rsInvoiceApp As DataRow

        Dim sFilterString As String
        sFilterString = ""
        ' Only transactions with an invoice number count. Rows whose TransactionInvNum is NULL
        ' also fail both comparisons and are left out.
        sSQL = "SELECT Sum(TransactionTable.TransactionPayAmtApplied) AS amtPaid, "
        sSQL = sSQL & "Sum(TransactionTable.TransactionInvBillAmt) AS amtBilled "
        sSQL = sSQL & "From [TransactionTable] "
        sSQL = sSQL & "WHERE (((TransactionTable.ProjectID)=?) "
        sSQL = sSQL & "AND ((TransactionTable.TransactionInvNum)<>'0' "
        sSQL = sSQL & "And (TransactionTable.TransactionInvNum)<>''));"

        cmd.CommandText = sSQL
        ird = cmd.ExecuteReader()
        ird.Read()
        TotalAmtBilled = 0
        amtPaid = 0
        If Not IsDBNull(ird.Item("amtBilled")) Then
            TotalAmtBilled = ird.Item("amtBilled")
        End If
        If Not IsDBNull(ird.Item("amtPaid")) Then
            amtPaid = ird.Item("amtPaid")
        End If
        ird.Close()
        rsProject("calc_TotalAmtBilled") = CDec(TotalAmtBilled)
        rsProject("calc_TotalAmtPaid") = CDec(amtPaid)


        '*************************************************
        '
        '  calc_RetainerPaid
        '
        '**************************************************
        sSQL = "SELECT Sum(Payment.PayAmt) AS SumOfPayAmt "
        ' Retainer payments are reached through TransactionTable.PayID. A payment joined by
        ' several of the project's transaction rows is summed once per joined row.
        sSQL = sSQL & "FROM [TransactionTable] INNER JOIN Payment ON TransactionTable.PayID = Payment.PayID "
        sSQL = sSQL & "WHERE (((TransactionTable.ProjectID)=?) "
        sSQL = sSQL & "AND ((Payment.PayRetainer)=-1));"

        cmd.CommandText = sSQL
        retainer = 0
        If Not IsDBNull(cmd.ExecuteScalar) Then
            retainer = cmd.ExecuteScalar
        End If
        rsProject("calc_RetainerPaid") = CDec(retainer)

        '*************************************************
        '
        ' calc_TotalLaborCostAmt
        '
        '************************************************
        TotalLaborCost = laborcost + extralaborcost
        rsProject("calc_TotalLaborCostAmt") = CDec(TotalLaborCost)

        '*************************************************
        '
        '  calc_TotalExpCostAmt
        '
        '************************************************
        TotalExpCost = NonReimbExpCost + ReimbExpCost
        rsProject("calc_TotalExpCostAmt") = CDec(TotalExpCost)

        totalcost = TotalLaborCost + TotalExpCost
        rsProject("ProjectCost") = CDec(totalcost)

        '**************************************************
        'Populate calc_TotalLaborBillAmt
        '*************************************************
        TotalLaborBillAmt = extralaborbillamt + laborbillamt
        rsProject("calc_TotalLaborBillAmt") = CDec(TotalLaborBillAmt)

        '*************************************************
        'Populate calc_TotalAmtBillable
        '
        '**************************************************
        AmtBillable = TotalLaborBillAmt + TotalExpBillAmt
        rsProject("calc_TotalAmtBillable") = CDec(AmtBillable)

        '*************************************************
        'Update calc_TotalAmtOwed
        '*************************************************
        rsProject("calc_TotalAmtOwed") = CDec(TotalAmtBilled) - CDec(amtPaid)


        '*************************************************
        'Save project record
        '
        '**************************************************
        If ds.HasChanges Then
            ' Writes all the calc columns back through the builder-generated command. A
            ' concurrency failure here is absorbed in errHandler.
            adProject.Update(ds.Tables("Project"))
        End If

        ' In batch mode, a cancel closes the progress form and falls through to exitHandler.
        ' Otherwise control returns to ProjectDone to advance the loop.
        If Updating = "GETALLPROJECTS" Then
            System.Windows.Forms.Application.DoEvents()
            If gb_CancelPressed = True Then
                System.Windows.Forms.Application.DoEvents()
                msgForm.DefInstance.Close()
                System.Windows.Forms.Application.DoEvents()
            Else
                GoTo ProjectDone
            End If

        End If

' Errors are suppressed so that closing the connection cannot re-enter errHandler.
exitHandler:
        On Error Resume Next
        If cnDB IsNot Nothing Then cnDB.Close()
        Exit Sub
errHandler:
        ' Three errors are absorbed. "Connection is busy" jumps to NextProject, which reloads
        ' ProjectArray(myCounter); myCounter has not been advanced, so the same project starts
        ' again. Error 13 resumes at the next statement.
        If Err.Description = "Connection is busy with results for another command" Then
            'Just continue here, just save for the next one.
            GoTo NextProject
        ElseIf Err.Number = 13 Then
            'Type mismatch error - just continue
            Resume Next
        ElseIf Err.GetException.GetType.Name = "DBConcurrencyException" Then
            ' A concurrency failure discards the project row's pending changes, and execution
            ' continues after the failed statement.
            ds.Tables("Project").RejectChanges()
            'just continue here too
            Resume Next
        End If
        ' For any other error the open reader is closed, the error is reported with this routine's
        ' name, and the routine leaves through exitHandler.
        If ird IsNot Nothing Then ird.Close()

        gp_ErrHandler(Err.Number, ErrorToString, "gp_RefreshProjectTotals", True, True)
        Resume exitHandler

    End Sub

    ''' <summary>
    ''' Returns FSBillRate as a string for the fee-schedule row matching FSID and any non-empty
    ''' optional criteria, or "" when nothing matches. The RowFilter and Sort stay set on the passed
    ''' view after the call.
    ''' </summary>
    Public Function gf_FSSearch(ByRef dv As DataView, ByVal FSID As String, ByVal EmpID As String, ByVal empgroup As String, ByVal actID As String, ByVal acgroup As String) As String
        'Sub find in Fee Schedule

        Dim FlowRS As DataRow
        Dim searchformat As String
        Dim FSSearchstring As String
        Dim Index As Integer
        Dim MsgDataSelected As String

        ' Concatenating "" turns a Nothing argument into "", so the Trim, Replace and comparisons
        ' below work on real strings.
        FSID += ""
        EmpID += ""
        empgroup += ""
        actID += ""
        acgroup += ""

        MsgDataSelected = ""
        ' Single quotes are doubled to escape them inside the filter literals. Example: FSID "F1"
        ' and EmpID "E7" give "FSID = 'F1' AND ((EmployeeID = 'E7') OR (EGEmployeeID = 'E7'))".
        ' Empty optional arguments add no clause.
        FSSearchstring = "FSID = '" & Replace(Trim(FSID), "'", "''") & "'"
        If EmpID <> "" Then FSSearchstring = FSSearchstring & " AND ((EmployeeID = '" & Replace(Trim(EmpID), "'", "''") & "') OR (EGEmployeeID = '" & Replace(Trim(EmpID), "'", "''") & "'))"
        If empgroup <> "" Then FSSearchstring = FSSearchstring & " AND EGID = '" & Replace(Trim(empgroup), "'", "''") & "'"
        If actID <> "" Then FSSearchstring = FSSearchstring & " AND ((ActivityID = '" & Replace(Trim(actID), "'", "''") & "') OR (AGActivityID = '" & Replace(Trim(actID), "'", "''") & "'))"
        If acgroup <> "" Then FSSearchstring = FSSearchstring & " AND AGID = '" & Replace(Trim(acgroup), "'", "''") & "'"
        dv.RowFilter = FSSearchstring

        ' If there are records, perform a search
        If dv.Count > 0 Then
            dv.Sort = "FSID"
            ' The filter already limits FSID, so Find on the FSID sort returns the index of one of
            ' the remaining rows, or -1.
            Index = dv.Find(Trim(FSID))
            ' If found, store the value and display it
            If Index >= 0 Then
                ' Appending "" turns a DBNull value into "".
                MsgDataSelected = dv(Index)("FSBillRate") & ""
            Else
                MsgDataSelected = ""
            End If
        Else
            MsgDataSelected = ""
        End If

        gf_FSSearch = MsgDataSelected
    End Function

    ''' <summary>
    ''' Same filter and search as gf_FSSearch, but returns the matched row's FSMinHours as a string,
    ''' or "" when no row matches.
    ''' </summary>
    Public Function gf_FSSearchMinHours(ByRef dv As DataView, ByVal FSID As String, ByVal EmpID As String, ByVal empgroup As String, ByVal actID As String, ByVal acgroup As String) As String
        'Sub find in Fee Schedule

        Dim FlowRS As DataRow
        Dim sTmp As String
        Dim sCustFilter As String
        Dim Index As Integer

        Dim MsgDataSelected As String

        FSID += ""
        EmpID += ""
        empgroup += ""
        actID += ""
        acgroup += ""

        MsgDataSelected = ""
        sTmp = "FSID = '" & Replace(Trim(FSID), "'", "''") & "'"
        'EmpID is used for matching name
        If EmpID <> "" Then sTmp = sTmp & " AND ((EmployeeID = '" & Replace(Trim(EmpID), "'", "''") & "') OR (EGEmployeeID = '" & Replace(Trim(EmpID), "'", "''") & "'))"
        'empgroup is used in matching emp groups
        If empgroup <> "" Then sTmp = sTmp & " AND EGID = '" & Replace(Trim(empgroup), "'", "''") & "'"
        'actID is used for matching activity
        If actID <> "" Then sTmp = sTmp & " AND ((ActivityID = '" & Replace(Trim(actID), "'", "''") & "') OR (AGActivityID = '" & Replace(Trim(actID), "'", "''") & "'))"
        'acgroup is used for matching activity groups
        If acgroup <> "" Then sTmp = sTmp & " AND AGID = '" & Replace(Trim(acgroup), "'", "''") & "'"
        dv.RowFilter = sTmp

        ' If there are records, perform a search
        If dv.Count > 0 Then
            dv.Sort = "FSID"
            Index = dv.Find(Trim(FSID))
            ' If found, store the value and display it
            If Index >= 0 Then
                MsgDataSelected = dv(Index)("FSMinHours") & ""
            Else
                MsgDataSelected = ""
            End If
        Else
            MsgDataSelected = ""
        End If


        gf_FSSearchMinHours = MsgDataSelected
    End Function


    ''' <summary>
    ''' Writes ExpCost, FSExpMarkup and the three tax rates into gs_EfsArray indices 0–4, which must
    ''' hold at least five slots. Every no-match path clears all five, so values from an earlier
    ''' lookup do not survive.
    ''' </summary>
    Public Sub gf_EFSSearch(ByRef dv As DataView, ByVal EFSID As String, ByVal EmpID As String, ByVal Empgroup As String, ByVal ExpID As String, ByVal Expgroup As String)
        'Sub find in EFee Schedule

        Dim EFlowRS As DataRow
        Dim sSearchstring As String
        Dim Index As Integer

        EFSID += ""
        EmpID += ""
        Empgroup += ""
        ExpID += ""
        Expgroup += ""

        ' The filter mirrors the fee lookups but keys on FSExpID, matches an expense by ExpID or
        ' XGExpID, and matches its group by XGID.
        sSearchstring = "FSExpID = '" & Replace(Trim(EFSID), "'", "''") & "'"
        'EmpID is used for matching name
        If EmpID <> "" Then sSearchstring = sSearchstring & " AND ((EmployeeID = '" & Replace(Trim(EmpID), "'", "''") & "') OR (EGEmployeeID = '" & Replace(Trim(EmpID), "'", "''") & "'))"
        'empgroup is used in matching emp groups
        If Empgroup <> "" Then sSearchstring = sSearchstring & " AND EGID = '" & Replace(Trim(Empgroup), "'", "''") & "'"
        'ExpID is used for matching expense
        If ExpID <> "" Then sSearchstring = sSearchstring & " AND ((ExpID = '" & Replace(Trim(ExpID), "'", "''") & "') OR (XGExpID = '" & Replace(Trim(ExpID), "'", "''") & "'))"
        'Expgroup is used for matching expense groups
        If Expgroup <> "" Then sSearchstring = sSearchstring & " AND XGID = '" & Replace(Trim(Expgroup), "'", "''") & "'"
        dv.RowFilter = sSearchstring


        ' If there are records, perform a search
        If dv.Count > 0 Then
            dv.Sort = "FSExpID"
            ' The view is sorted on FSExpID so that Find can look up the trimmed EFSID.
            Index = dv.Find(Trim(EFSID))
            ' If found, store the value and display it
            If Index >= 0 Then
                gs_EfsArray(0) = dv(Index)("ExpCost") & ""
                gs_EfsArray(1) = dv(Index)("FSExpMarkup") & ""
                gs_EfsArray(2) = dv(Index)("Tax1_Rate") & ""
                gs_EfsArray(3) = dv(Index)("Tax2_Rate") & ""
                gs_EfsArray(4) = dv(Index)("Tax3_Rate") & ""
            Else
                gs_EfsArray(0) = ""
                gs_EfsArray(1) = ""
                gs_EfsArray(2) = ""
                gs_EfsArray(3) = ""
                gs_EfsArray(4) = ""
            End If
        Else
            gs_EfsArray(0) = ""
            gs_EfsArray(1) = ""
            gs_EfsArray(2) = ""
            gs_EfsArray(3) = ""
            gs_EfsArray(4) = ""
        End If


    End Sub

End Module
