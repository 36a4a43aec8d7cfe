Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports MelneRel

''' <summary>A grid row its table refuses, left as a user leaves it, on a data file with an employee and a project.</summary>
Public Class GridErrorTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('HARBOR', 'Harbor', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub, EmpBillRate) VALUES ('JDOE', 'Doe', 'John', 'Active', 0, 80)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('HARBOR:001', 'Dock', 'HARBOR', 'Active')")
    End Sub

    <Fact>
    Public Sub AllocationLeftWithoutItemShowsTheScreensMessage()
        Menu("mnuProjects", "mnuProjectControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        f.TBProjCtrl.Tabs(1).Selected = True
        Dim v As DataGridView = CType(f.Controls.Find("grdEmployeeProjectData", True).Single(), UltraGrid)
        ' The add row: employee, Tab past Item, Units, Tab past the last cell; the row has no Item.
        Dim messages As List(Of String) = Answering("OK", Sub()
                                                              f.Activate() : v.Focus()
                                                              v.CurrentCell = v.Rows(v.NewRowIndex).Cells("EmployeeID")
                                                              For Each ls_Key As String In {"JDOE", "{TAB}", "{TAB}", "40", "{TAB}"}
                                                                  Dim c As Control = If(v.EditingControl, v)
                                                                  If ls_Key = "{TAB}" Then
                                                                      c.PreProcessMessage(Message.Create(c.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero))
                                                                  Else
                                                                      v.BeginEdit(True) : v.EditingControl.Text = ls_Key : v.NotifyCurrentCellDirty(True)
                                                                  End If
                                                                  Application.DoEvents()
                                                              Next
                                                          End Sub)
        Assert.Equal({"Activity ID  or Expense ID are required field"}, messages)
    End Sub

    <Fact>
    Public Sub AllocationCompletedAfterTheMessageByAClickAndTyping()
        Menu("mnuProjects", "mnuProjectControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        f.TBProjCtrl.Tabs(1).Selected = True
        Dim g As UltraGrid = CType(f.Controls.Find("grdEmployeeProjectData", True).Single(), UltraGrid)
        Dim v As DataGridView = g
        Dim bf As BindingFlags = BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim x As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Assert.Single(Answering("OK", Sub()
                                          GridTabTests.Typing(g, v.NewRowIndex, "EmployeeID", "JDOE", "{TAB}", "{TAB}", "40", "{TAB}")
                                          ' After the screen's message: one click on Item as the mouse gives it (down, up), keys to the focus, Tab, Tab.
                                          Dim r As Drawing.Rectangle = v.GetCellDisplayRectangle(v.Columns("ID").Index, 0, False)
                                          For Each li_Msg As Integer In {&H201, &H202}
                                              GetType(Control).GetMethod("WndProc", bf).Invoke(v, {Message.Create(v.Handle, li_Msg, New IntPtr(If(li_Msg = &H201, 1, 0)), New IntPtr(((r.Y + 5) << 16) Or (r.X + 5)))})
                                          Next
                                          For Each ls_Key As String In {"D", "E", "S", "+;", "P", "L", "A", "N", "{TAB}", "{TAB}"}
                                              Dim c As Control = If(v.EditingControl, v)
                                              If ls_Key = "{TAB}" Then c.PreProcessMessage(Message.Create(c.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero)) : Application.DoEvents() : Continue For
                                              GetType(SendKeys).GetMethod("Parse", bf).Invoke(Nothing, {ls_Key})
                                              x.GetMethod("SendInput", bf).Invoke(Nothing, {x.GetMethod("GetFocus", bf).Invoke(Nothing, Nothing), GetType(SendKeys).GetField("keys", bf).GetValue(Nothing)})
                                              Application.DoEvents()
                                          Next
                                      End Sub))
        Assert.Equal("JDOE|DES:PLAN|40.0", CStr(Scalar("SELECT EmployeeID || '|' || ID || '|' || Units FROM EmployeeProjectData")))
    End Sub

End Class
