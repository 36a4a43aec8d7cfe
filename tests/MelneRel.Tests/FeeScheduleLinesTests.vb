Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports MelneRel

''' <summary>
''' Lines typed into the entry rows of the service and expense fee schedules, saved when left and shown again on
''' reopening, on a data file with an employee, two activities and two expense codes.
''' </summary>
Public Class FeeScheduleLinesTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub, EmpBillRate) VALUES ('E1', 'Smith', 'Ann', 'Active', 0, 80)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A1', 'Design', -1)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A2', 'Survey', -1)")
        Exec("INSERT INTO Expense (ExpID, ExpDescription, ExpBillable, ExpCost, ExpMarkup) VALUES ('X1', 'Travel', -1, 40, 10)")
        Exec("INSERT INTO Expense (ExpID, ExpDescription, ExpBillable, ExpCost, ExpMarkup) VALUES ('X2', 'Meals', -1, 25, 0)")
    End Sub

    ''' <summary>Types pText into the cell pColumn of the current row, or of the entry row (the row with no FSCounter yet), and ends the edit as Tab does; with no text, only clicks the cell.</summary>
    Private Shared Sub Type(ByVal g As UltraGrid, ByVal pColumn As String, ByVal pText As String, Optional ByVal pEntry As Boolean = False)
        Dim v As DataGridView = g
        v.FindForm().Activate()
        v.Focus()
        If pEntry Then v.CurrentCell = v.Rows.Cast(Of DataGridViewRow).Last(Function(r) Not r.IsNewRow AndAlso CStr(r.Cells("FSCounter").FormattedValue) = "").Cells(pColumn)
        v.CurrentCell = v.CurrentRow.Cells(pColumn)
        If pText Is Nothing Then Application.DoEvents() : Return
        v.BeginEdit(True)
        Application.DoEvents()
        v.EditingControl.Text = pText
        v.NotifyCurrentCellDirty(True)
        v.EndEdit()
        Application.DoEvents()
    End Sub

    ''' <summary>Types pKeys (as SendKeys writes them) at the keyboard: each key reaches the control that has the focus when it comes, as the X server's do.</summary>
    Private Shared Sub Keyboard(ByVal pKeys As String)
        Dim bf As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim x As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        GetType(SendKeys).GetMethod("Parse", bf).Invoke(Nothing, {pKeys})
        x.GetMethod("SendInput", bf).Invoke(Nothing, {x.GetMethod("GetFocus", bf).Invoke(Nothing, Nothing), GetType(SendKeys).GetField("keys", bf).GetValue(Nothing)})
        Application.DoEvents()
    End Sub

    ''' <summary>The lines the grid shows, each its cells pColumns joined by spaces, in order.</summary>
    Private Shared Function Shown(ByVal g As UltraGrid, ByVal ParamArray pColumns() As String) As String
        Return String.Join("|", g.Rows.Cast(Of UltraGridRow).Where(Function(r) r.Cells("FSCounter").Text <> "").Select(Function(r) String.Join(" ", pColumns.Select(Function(c) r.Cells(c).Text))))
    End Function

    <Fact>
    Public Sub TwoServiceFeeScheduleLinesAreSavedAndShownAgain()
        ' A file with none: the wizard declined, schedule STD is made in the New ID panel; only the wizard's question is shown.
        Assert.Single(Menu("mnuView", "mnuViewFee", "No", Sub(p)
                                                              Dim panel As frmPanSEB = TryCast(p, frmPanSEB)
                                                              If panel Is Nothing Then p.Close() : Return
                                                              If Not panel.Visible OrElse panel.Tag IsNot Nothing Then Return
                                                              panel.txtNewID.Text = "STD"
                                                              panel.Tag = "confirmed"
                                                              panel.BeginInvoke(Sub()
                                                                                    panel.cmdOK.PerformClick()
                                                                                    panel.Tag = Nothing
                                                                                End Sub)
                                                          End Sub))
        Dim f As frmFeeShed = Application.OpenForms.OfType(Of frmFeeShed)().Single()
        f.WindowState = FormWindowState.Maximized
        ' Each line is typed into the entry row, employee then activity; starting the next line leaves (saves) it.
        Assert.Empty(Answering("OK", Sub()
                                         Type(f.gridFS, "EmployeeID", "E1", True)
                                         Type(f.gridFS, "ActivityID", "A1")
                                         Type(f.gridFS, "EmployeeID", "E1", True)
                                         Type(f.gridFS, "ActivityID", "A2")
                                         Type(f.gridFS, "EmployeeID", Nothing, True)
                                     End Sub))
        Assert.Equal("E1 A1|E1 A2", CStr(Scalar("SELECT group_concat(EmployeeID || ' ' || ActivityID, '|') FROM (SELECT * FROM FeeScheduleDetail WHERE FSID = 'STD' ORDER BY ActivityID)")))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM FeeScheduleDetail")))
        Answering("No", Sub() f.Close())
        Assert.Empty(Menu("mnuView", "mnuViewFee"))
        f = Application.OpenForms.OfType(Of frmFeeShed)().Single()
        Assert.Equal("E1 A1|E1 A2", Shown(f.gridFS, "EmployeeID", "ActivityID"))
    End Sub

    <Fact>
    Public Sub TwoExpenseFeeScheduleLinesAreSavedAndShownAgain()
        Exec("INSERT INTO FeeScheduleExp (FSExpID, FSName, Status) VALUES ('EFS1', 'Expenses', 'Active')")
        Menu("mnuView", "mnuViewFeeExp")
        Dim f As frmFeeSchedExp = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        f.WindowState = FormWindowState.Maximized
        ' Each line: employee, expense code (which fills its cost, markup and tax), then cost, markup and tax typed over.
        Assert.Empty(Answering("OK", Sub()
                                         Type(f.gridFSExp, "EmployeeID", "E1", True)
                                         Type(f.gridFSExp, "ExpID", "X1")
                                         Type(f.gridFSExp, "ExpCost", "45")
                                         Type(f.gridFSExp, "FSExpMarkup", "10")
                                         Type(f.gridFSExp, "Tax1_Rate", "5")
                                         Type(f.gridFSExp, "EmployeeID", "E1", True)
                                         Type(f.gridFSExp, "ExpID", "X2")
                                         Type(f.gridFSExp, "ExpCost", "30")
                                         Type(f.gridFSExp, "FSExpMarkup", "0")
                                         Type(f.gridFSExp, "Tax1_Rate", "8")
                                         Type(f.gridFSExp, "EmployeeID", Nothing, True)
                                     End Sub))
        Assert.Equal("E1 X1 45 10 5|E1 X2 30 0 8", CStr(Scalar("SELECT group_concat(EmployeeID || ' ' || ExpID || printf(' %g %g %g', ExpCost, FSExpMarkup, Tax1_Rate), '|') FROM (SELECT * FROM FeeScheduleDetailExp WHERE FSExpID = 'EFS1' ORDER BY ExpID)")))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM FeeScheduleDetailExp")))
        Answering("No", Sub() f.Close())
        Assert.Empty(Menu("mnuView", "mnuViewFeeExp"))
        f = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Assert.Equal("E1 X1|E1 X2", Shown(f.gridFSExp, "EmployeeID", "ExpID"))
    End Sub

    <Fact>
    Public Sub AnEmployeeGroupTypedQuicklyIsSaved()
        Exec("INSERT INTO FeeScheduleExp (FSExpID, FSName, Status) VALUES ('EX1', 'Expenses', 'Active')")
        Menu("mnuView", "mnuViewFeeExp")
        Dim f As frmFeeSchedExp = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        f.WindowState = FormWindowState.Maximized
        ' ALL typed quickly into the entry row's EG ID cell, its list of groups offered as it is typed (the first change
        ' adds the next entry row), then the line's expense code; starting the next line leaves (saves) it.
        Assert.Empty(Answering("OK", Sub()
                                         Type(f.gridFSExp, "EGID", Nothing, True)
                                         Keyboard("ALL")
                                         Type(f.gridFSExp, "ExpID", "X1")
                                         Type(f.gridFSExp, "EmployeeID", Nothing, True)
                                     End Sub))
        Assert.Equal("ALL X1", CStr(Scalar("SELECT group_concat(EGID || ' ' || ExpID) FROM FeeScheduleDetailExp WHERE FSExpID = 'EX1'")))
    End Sub

    <Fact>
    Public Sub AnIncompleteLineLeftWithReturnIsDropped()
        Exec("INSERT INTO FeeScheduleExp (FSExpID, FSName, Status) VALUES ('EX1', 'Expenses', 'Active')")
        Menu("mnuView", "mnuViewFeeExp")
        Dim f As frmFeeSchedExp = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Dim v As DataGridView = f.gridFSExp
        f.WindowState = FormWindowState.Maximized
        ' A line saved, then only a cost typed into the entry row under it and left with Return (the key as the message
        ' loop hands it on): the line is dropped, the saved one stays as it was.
        Assert.Empty(Answering("OK", Sub()
                                         Type(f.gridFSExp, "EmployeeID", "E1", True)
                                         Type(f.gridFSExp, "ExpID", "X1")
                                         Type(f.gridFSExp, "ExpCost", Nothing, True)
                                         Keyboard("5") : Keyboard("5")
                                         v.EditingControl.PreProcessMessage(Message.Create(v.EditingControl.Handle, &H100, New IntPtr(Keys.Return), IntPtr.Zero))
                                         Application.DoEvents()
                                     End Sub))
        Assert.Equal("E1 X1 40", CStr(Scalar("SELECT group_concat(EmployeeID || ' ' || ExpID || printf(' %g', ExpCost), '|') FROM FeeScheduleDetailExp")))
        Assert.Equal("E1 X1|", String.Join("|", f.gridFSExp.Rows.Cast(Of UltraGridRow).Select(Function(r) (r.Cells("EmployeeID").Text & " " & r.Cells("ExpID").Text).Trim())))
    End Sub

    <Fact>
    Public Sub ASavedServiceLineLeftWithNoEmployeeKeepsEveryLine()
        Exec("INSERT INTO FeeSchedule (FSID, FSName, Status) VALUES ('STD', 'Standard', 'Active')")
        For Each a As String In {"A1", "A2"}
            Exec("INSERT INTO FeeScheduleDetail (FSCounter, FSID, ActivityID, EmployeeID, FSBillRate) VALUES (?, 'STD', ?, 'E1', 100)", Guid.NewGuid(), a)
        Next
        Menu("mnuView", "mnuViewFee")
        Dim f As frmFeeShed = Application.OpenForms.OfType(Of frmFeeShed)().Single()
        Dim v As DataGridView = f.gridFS
        f.WindowState = FormWindowState.Maximized
        ' The first line's employee cleared, then the second line clicked: the change is refused and both lines stay.
        Assert.Contains("Entry ignored: Employee ID or Employee Group ID was blank", Answering("OK", Sub()
                                                                                                        v.CurrentCell = v.Rows(0).Cells("EmployeeID")
                                                                                                        Type(f.gridFS, "EmployeeID", "")
                                                                                                        v.CurrentCell = v.Rows(1).Cells("ActivityID")
                                                                                                        Application.DoEvents()
                                                                                                    End Sub))
        Assert.Equal("A1|A2", Shown(f.gridFS, "ActivityID"))
    End Sub

    <Fact>
    Public Sub AnExpenseCodeClearedOnASavedLineBringsNoErrorReport()
        Exec("INSERT INTO FeeScheduleExp (FSExpID, FSName, Status) VALUES ('EX1', 'Expenses', 'Active')")
        Exec("INSERT INTO FeeScheduleDetailExp (FSCounter, FSExpID, EmployeeID, ExpID, ExpCost) VALUES (?, 'EX1', 'E1', 'X1', 40)", Guid.NewGuid())
        Menu("mnuView", "mnuViewFeeExp")
        Dim f As frmFeeSchedExp = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Dim v As DataGridView = f.gridFSExp
        f.WindowState = FormWindowState.Maximized
        ' The saved line's expense code cleared: only the screen's own word on the blank line comes.
        Assert.Equal({"Entry ignored: Expense ID or Expense Group ID was blank."}, Answering("OK", Sub()
                                                                                                     v.CurrentCell = v.Rows(0).Cells("ExpID")
                                                                                                     Type(f.gridFSExp, "ExpID", "")
                                                                                                 End Sub))
    End Sub

End Class
