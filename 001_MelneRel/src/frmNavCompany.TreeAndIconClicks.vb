' Builds the navigation form's tree of submitted time and expense totals and handles its icon
' panel. fp_FillTreeNode runs two aggregate queries, grouped by project or by employee depending
' on chkViewbyProject, and turns the sorted rows into a two-level tree under "TE" and "EL" roots.
' Child node keys pack the employee, the project and the date range, with a TE or EL suffix. The
' panel handlers share fb_GlowOn and each icon's Tag to undo hover highlighting, and _MouseDown
' with _StartXY to drag the form. Icon, label and link clicks route through fp_ShowForm into
' frmMain's menu handlers, or open report and web targets stored in control Tags.
Imports Crystaldecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmNavCompany
    Inherits System.Windows.Forms.Form
#Region "Private variable declarations"

#End Region

    ''' <summary>
    ''' Fills TN1 from scratch with time entries first and then expenses, so the "TE" root always
    ''' comes before the "EL" root. Both queries keep only ApprovalStatus 1 or 3 and aggregate hours
    ''' or amounts with the earliest and latest dates per employee/project pair.
    ''' </summary>
    Friend Sub fp_FillTreeNode()
        Dim ls_Sql, ls_LastEmp, ls_LastProj, ls_ParentNodeKey, ls_ProjectID, ls_EmployeeID, ls_uid As String
        Dim ldt_TE, ldt_EL As DataTable
        Dim i As Integer
        Dim ln_Parent, ln_Node, ln_ELParent, ln_ELNode As UltraTreeNode
        Dim ls_BeginDate, ls_EndDate, ls_Date, ls_ChildCaption, ls_ChildKey As String
        Dim lb_BYPROJECT As Boolean

        Cursor.Current = Cursors.WaitCursor
        ls_LastEmp = ""
        ls_LastProj = ""

        ' The WHERE clause opens one more parenthesis than it closes. The date filter below closes
        ' it for time entries, and the ")" before GROUP BY closes it for expenses, so the clauses
        ' must be appended in this order.
        ls_Sql = "SELECT TimeEntry.EmployeeID, Employee.EmpFName, Employee.EmpLName, " & _
          "TimeEntry.ProjectID, Max(TimeEntry.ProjectName) AS MaxOfProjectName, " & _
          "Sum(TimeEntry.TEHours) AS SumOfTEHours, MAX(TimeEntry.TEDate) as MaxofTEDate, MIN(TimeEntry.TEDate) as MinofTEDate " & _
          "FROM TimeEntry " & _
          "INNER JOIN Employee ON TimeEntry.EmployeeID = Employee.EmployeeID " & _
          "WHERE ((((TimeEntry.ApprovalStatus)=1) OR TimeEntry.ApprovalStatus =3) "

        ' A user whose ID is "SUPERVISOR" (any case) sees every approver's rows; anyone else sees
        ' only rows they approve. Single quotes are doubled so the ID stays one SQL literal.
        If gs_UserID.ToUpper() <> "SUPERVISOR" Then
            ls_Sql = ls_Sql & "AND ((TimeEntry.ApprovedBy)='" & gs_UserID.Replace("'", "''") & "')"
        End If

        ' The provider is only ever promoted to "SQL" here; if reading it throws, gs_DataProvider
        ' keeps the value it already had.
        Try
            If cnGlobal.Provider.ToUpper = "SQLOLEDB" Then
                gs_DataProvider = "SQL"
            End If
        Catch ex As Exception

        End Try

        'show only last 6 months data for load performance
        If gs_DataProvider <> "SQL" Then
            ' Jet date literals are wrapped in # while SQL Server takes a quoted string. This
            ' clause also supplies the closing parenthesis of the WHERE group, and only time
            ' entries get the six-month window.
            ls_Sql = ls_Sql & " AND (TimeEntry.TEDate > #" & MakeUSDATE(DateAdd(DateInterval.Month, -6, Now)) & "#)) "
        Else
            ls_Sql = ls_Sql & " AND (TimeEntry.TEDate > '" & MakeUSDATE(DateAdd(DateInterval.Month, -6, Now)) & "')) "
        End If


        ' The loops below detect a new parent by comparing each row with the previous one, so
        ' ORDER BY must lead with the same column as the parent level. Otherwise a project or
        ' employee reappearing later would get a second parent node.
        lb_BYPROJECT = chkViewbyProject.Checked
        If lb_BYPROJECT = True Then
            ' ProjectName is not grouped on, which is why the select takes Max(ProjectName) as a
            ' single name per project.
            ls_Sql = ls_Sql & " GROUP BY TimeEntry.ProjectID, TimeEntry.EmployeeID, Employee.EmpFName, Employee.EmpLName "
            ls_Sql = ls_Sql & "ORDER BY TimeEntry.ProjectID,TimeEntry.EmployeeID;"
        Else
            ls_Sql = ls_Sql & " GROUP BY TimeEntry.EmployeeID, Employee.EmpFName, Employee.EmpLName, TimeEntry.ProjectID "
            ls_Sql = ls_Sql & "ORDER BY TimeEntry.EmployeeID, TimeEntry.ProjectID;"
        End If

        ldt_TE = New DataTable
        ldt_TE = gf_GetDataTable(ls_Sql, cnGlobal)
        ' DoEvents lets the status label repaint during the slow load, since this runs on the UI
        ' thread.
        lblTERefresh.Text = "Filled TE Table"
        Application.DoEvents()

        ' The tree stays hidden unless one of the two result sets has rows; the expense branch can
        ' make it visible even when no time entries came back.
        TN1.Nodes.Clear()
        Me.TN1.Visible = False
        If ldt_TE.Rows.Count > 0 Then

            If lb_BYPROJECT = True Then
                Me.TN1.Visible = True
                ln_Parent = Me.TN1.Nodes.Add("TE", "Submitted Time")
                ln_Parent.Override.NodeAppearance.ForeColor = Color.Navy
                ' create the parent nodes, for each distinct project and add the samallest level of total
                'peiodic snapshots for it.
                For i = 0 To ldt_TE.Rows.Count - 1
                    ' ls_LastProj starts empty, so the first row opens the first project node, and
                    ' each change of ProjectID opens the next one.
                    If ldt_TE.Rows(i)("ProjectID") <> ls_LastProj Then
                        ls_LastProj = ldt_TE.Rows(i)("ProjectID")
                        ls_ChildCaption = "(" & ls_LastProj & ") " & ldt_TE.Rows(i)("MaxOfProjectName")
                        ln_Node = ln_Parent.Nodes.Add(ls_LastProj & ",TE", ls_ChildCaption)
                    End If
                    ' By project, a child key is "EmployeeID,ProjectID,earliest,latest,TE". For
                    ' example, employee E1 on project P7 gives
                    ' "E1,P7,<MinofTEDate>,<MaxofTEDate>,TE".
                    ls_ParentNodeKey = ldt_TE.Rows(i)("EmployeeID") & "," & ls_LastProj

                    ls_BeginDate = ldt_TE.Rows(i)("MaxofTEDate") & ""
                    ls_EndDate = ldt_TE.Rows(i)("MinofTEDate") & ""

                    ' ls_EndDate holds the minimum and ls_BeginDate the maximum, so the key lists
                    ' the earliest date before the latest despite the variable names.
                    ls_ParentNodeKey = ls_ParentNodeKey & "," & ls_EndDate & "," & ls_BeginDate & ",TE"

                    ' Caption is the employee's name with the summed hours for that project in
                    ' parentheses.
                    ls_ChildCaption = ldt_TE.Rows(i)("EmpFName") & " " & ldt_TE.Rows(i)("EmpLName") & " (" & _
                       ldt_TE.Rows(i)("SumOfTEHours") & ")"
                    ln_Node.Nodes.Add(ls_ParentNodeKey, ls_ChildCaption)
                Next i
                ln_Parent.Expanded = True
            Else
                Me.TN1.Visible = True
                ln_Parent = Me.TN1.Nodes.Add("TE", "Submitted Time")
                ln_Parent.Override.NodeAppearance.ForeColor = Color.Navy
                For i = 0 To ldt_TE.Rows.Count - 1
                    ' create the parent nodes, for each distinct user and add the samallest level of total
                    'peiodic snapshots for it.
                    If ldt_TE.Rows(i)("EmployeeID") <> ls_LastEmp Then
                        ls_LastEmp = ldt_TE.Rows(i)("EmployeeID")
                        ls_uid = ldt_TE.Rows(i)("EmpFName") & " " & ldt_TE.Rows(i)("EmpLName")
                        ln_Node = ln_Parent.Nodes.Add(ls_LastEmp & ",TE", ls_uid)
                    End If
                    ' The child key here leads with the project:
                    ' "ProjectID,EmployeeID,earliest,latest,TE", the reverse of the by-project
                    ' order. Code that parses these keys must know which view produced them.
                    ls_ChildKey = ldt_TE.Rows(i)("ProjectID") & "," & ls_LastEmp

                    ls_BeginDate = ldt_TE.Rows(i)("MaxofTEDate") & ""
                    ls_EndDate = ldt_TE.Rows(i)("MinofTEDate") & ""

                    ls_ChildKey = ls_ChildKey & "," & ls_EndDate & "," & ls_BeginDate & ",TE"

                    ls_ChildCaption = ldt_TE.Rows(i)("MaxOfProjectName") & " (" & ldt_TE.Rows(i)("SumOfTEHours") & ")"

                    ln_Node.Nodes.Add(ls_ChildKey, ls_ChildCaption)
                Next i
                ln_Parent.Expanded = True
            End If
        Else
            Me.TN1.Visible = False
        End If
        ldt_TE = Nothing
        lblTERefresh.Text = "Assigned TE Nodes"
        Application.DoEvents()


        ' Expenses take the project name from the Project table rather than from the log row, and
        ' have no date window, so every qualifying expense is totalled.
        ls_Sql = "SELECT Expenselog.EmployeeID, Employee.EmpFName, Employee.EmpLName, " & _
         "Project.ProjectID, Max(Project.ProjectName) AS MaxOfProjectName, " & _
         "Sum(Expenselog.ELChgAmt) AS SumofAmount, MAX(Expenselog.ELDate) as MaxofELDate, MIN(Expenselog.ELDate) as MinofELDate " & _
         "FROM (Expenselog INNER JOIN Project ON Expenselog.ProjectID = Project.ProjectID) " & _
         "INNER JOIN Employee ON Expenselog.EmployeeID = Employee.EmployeeID " & _
         "WHERE ((((Expenselog.ApprovalStatus)=1) OR Expenselog.ApprovalStatus =3) "

        If gs_UserID.ToUpper <> "SUPERVISOR" Then
            ls_Sql = ls_Sql & "AND ((Expenselog.ApprovedBy)='" & gs_UserID.Replace("'", "''") & "')"
        End If

        If lb_BYPROJECT = True Then
            ' The leading ")" closes the WHERE group, because no date clause follows for expenses.
            ls_Sql = ls_Sql & ") GROUP BY Project.ProjectID, Expenselog.EmployeeID, Employee.EmpFName, Employee.EmpLName "
            ls_Sql = ls_Sql & "ORDER BY Project.ProjectID,Expenselog.EmployeeID;"
        Else
            ls_Sql = ls_Sql & ") GROUP BY Expenselog.EmployeeID, Employee.EmpFName, Employee.EmpLName, Project.ProjectID "
            ls_Sql = ls_Sql & "ORDER BY Expenselog.EmployeeID, Project.ProjectID;"
        End If

        ldt_EL = New DataTable
        ldt_EL = gf_GetDataTable(ls_Sql, cnGlobal)
        lblTERefresh.Text = "Filled EL Table"
        Application.DoEvents()
        ' Trackers are reset so the first expense row starts a new group even if it matches the
        ' last time-entry row's IDs.
        ls_LastEmp = ""
        ls_uid = ""
        ls_LastProj = ""
        ls_ProjectID = ""
        If ldt_EL.Rows.Count > 0 Then

            If lb_BYPROJECT = True Then
                Me.TN1.Visible = True
                ln_ELParent = Me.TN1.Nodes.Add("EL", "Submitted Expenses")
                ln_ELParent.Override.NodeAppearance.ForeColor = Color.Navy
                For i = 0 To ldt_EL.Rows.Count - 1
                    ' create the parent nodes, for each distinct project and add the samallest level of total
                    'peiodic snapshots for it.
                    If ldt_EL.Rows(i)("ProjectID") <> ls_LastProj Then
                        ls_LastProj = ldt_EL.Rows(i)("ProjectID")
                        ls_ProjectID = "(" & ls_LastProj & ") " & ldt_EL.Rows(i)("MaxOfProjectName")
                        ln_ELNode = ln_ELParent.Nodes.Add(ls_LastProj & ",EL", ls_ProjectID)
                    End If
                    ls_ParentNodeKey = ldt_EL.Rows(i)("EmployeeID") & "," & ls_LastProj

                    ls_BeginDate = ldt_EL.Rows(i)("MaxofELDate") & ""
                    ls_EndDate = ldt_EL.Rows(i)("MinofELDate") & ""

                    ls_ParentNodeKey = ls_ParentNodeKey & "," & ls_EndDate & "," & ls_BeginDate & ",EL"

                    ' Amounts are shown as currency with two decimals in the current culture. The
                    ' column is aliased SumofAmount but read as "SumOfAmount", which DataRow
                    ' lookup accepts because it falls back to a case-insensitive match.
                    ls_ChildCaption = ldt_EL.Rows(i)("EmpFName") & " " & ldt_EL.Rows(i)("EmpLName") & " (" & _
                       FormatCurrency(ldt_EL.Rows(i)("SumOfAmount"), 2) & ")"
                    ln_ELNode.Nodes.Add(ls_ParentNodeKey, ls_ChildCaption)
                Next i
                ln_ELParent.Expanded = True
            Else
                Me.TN1.Visible = True
                ln_ELParent = Me.TN1.Nodes.Add("EL", "Submitted Expenses")
                ln_ELParent.Override.NodeAppearance.ForeColor = Color.Navy
                For i = 0 To ldt_EL.Rows.Count - 1
                    ' create the parent nodes, for each distinct user and add the samallest level of total
                    'peiodic snapshots for it.
                    If ldt_EL.Rows(i)("EmployeeID") <> ls_LastEmp Then
                        ls_LastEmp = ldt_EL.Rows(i)("EmployeeID")
                        ls_uid = ldt_EL.Rows(i)("EmpFName") & " " & ldt_EL.Rows(i)("EmpLName")
                        ln_ELNode = ln_ELParent.Nodes.Add(ls_LastEmp & ",EL", ls_uid)
                    End If
                    ' Expense child keys follow the same layout as time entries, ending in ",EL"
                    ' instead of ",TE".
                    ls_ChildKey = ldt_EL.Rows(i)("ProjectID") & "," & ls_LastEmp

                    ls_BeginDate = ldt_EL.Rows(i)("MaxofELDate") & ""
                    ls_EndDate = ldt_EL.Rows(i)("MinofELDate") & ""

                    ls_ChildKey = ls_ChildKey & "," & ls_EndDate & "," & ls_BeginDate & ",EL"

                    ls_ChildCaption = ldt_EL.Rows(i)("MaxOfProjectName") & " (" & FormatCurrency(ldt_EL.Rows(i)("SumOfAmount"), 2) & ")"

                    ln_ELNode.Nodes.Add(ls_ChildKey, ls_ChildCaption)
                Next i
                ln_ELParent.Expanded = True
            End If
        End If
        ldt_EL = Nothing
        Cursor.Current = Cursors.Default
        ' The status label is hidden once both branches are built; it is not re-shown here on the
        ' next call.
        lblTERefresh.Visible = False
    End Sub

    ''' <summary>
    ''' Handles moves over all three panels. The first move after a glow (fb_GlowOn) restores every
    ''' enabled icon still marked Tag 1 to its normal image and dims its label, then clears the flag
    ''' so later moves skip this work.
    ''' </summary>
    Private Sub pnlCompany_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlCompany.MouseMove, pnlCompany1a.MouseMove, pnlCompany1b.MouseMove
        If fb_GlowOn = True Then

            If ImgEmployee.Enabled = True And ImgEmployee.Tag = 1 Then
                ' Image.FromFile reads the file from fs_LoadPath on every restore, so a missing
                ' image file raises an exception here.
                Me.ImgEmployee.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "employees_75x75.png"))
                Me.ImgEmployee.Tag = 0
                lblEmployee.ForeColor = Color.DimGray
            End If

            If ImgAC.Enabled = True And ImgAC.Tag = 1 Then
                Me.ImgAC.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "activity_codes_75x75.png"))
                Me.ImgAC.Tag = 0
                lblAC.ForeColor = Color.DimGray
            End If

            If imgClient.Enabled = True And imgClient.Tag = 1 Then
                Me.imgClient.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75.png"))
                Me.imgClient.Tag = 0
                lblClient.ForeColor = Color.DimGray
            End If

            If ImgEC.Enabled = True And ImgEC.Tag = 1 Then
                Me.ImgEC.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_codes_75x75.png"))
                Me.ImgEC.Tag = 0
                lblEC.ForeColor = Color.DimGray
            End If

            If ImgIR.Enabled = True And ImgIR.Tag = 1 Then
                Me.ImgIR.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75.png"))
                Me.ImgIR.Tag = 0
                lblIR.ForeColor = Color.DimGray
            End If

            If ImgPayment.Enabled = True And ImgPayment.Tag = 1 Then
                Me.ImgPayment.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "payment_75x75.png"))
                Me.ImgPayment.Tag = 0
                lblPayment.ForeColor = Color.DimGray
            End If

            If IMgProject.Enabled = True And IMgProject.Tag = 1 Then
                Me.IMgProject.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75.png"))
                Me.IMgProject.Tag = 0
                lblProject.ForeColor = Color.DimGray
            End If

            If ImgVendor.Enabled = True And ImgVendor.Tag = 1 Then
                Me.ImgVendor.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Vendor_75x75.png"))
                Me.ImgVendor.Tag = 0
                lblVendor.ForeColor = Color.DimGray
            End If

            If ImgCompany.Enabled = True And ImgCompany.Tag = 1 Then
                Me.ImgCompany.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_75x75.png"))
                Me.ImgCompany.Tag = 0
                lblCompany.ForeColor = Color.DimGray
            End If

            Application.DoEvents()
            ' Clearing the flag after the loop means icons glowing at that moment are all reset in
            ' one pass.
            fb_GlowOn = False
        End If

        ' Dragging uses the delta since the last event, not since the press, and then moves
        ' _StartXY forward. For example, a press at (100,100) and a move to (105,98) shifts the
        ' form 5 right and 2 up, with the next delta measured from (105,98).
        If _MouseDown = True Then
            Dim intX As Integer
            Dim intY As Integer

            'Get the new offset.
            intX = Control.MousePosition.X - _StartXY.X
            intY = Control.MousePosition.Y - _StartXY.Y

            'Update the position we started from.
            _StartXY = Control.MousePosition

            'Move the form so that it doesnt move back to where it was.
            Me.SuspendLayout()
            Me.Left += intX
            Me.Top += intY
            Me.ResumeLayout()

        End If


    End Sub

    ''' <summary>
    ''' Only pnlCompany ends a drag, although moves over the other two panels keep moving the form
    ''' while _MouseDown is set.
    ''' </summary>
    Private Sub pnlCompany_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlCompany.MouseUp
        _MouseDown = False
    End Sub

    ''' <summary>
    ''' Leaving the panel ends the drag, so a pointer that outruns the panel stops the move rather
    ''' than leaving the form stuck following it.
    ''' </summary>
    Private Sub pnlCompany_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlCompany.MouseLeave
        _MouseDown = False
    End Sub


    ''' <summary>
    ''' Records the screen position at the press; MouseMove uses it as the base for the first delta.
    ''' </summary>
    Private Sub pnlCompany_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlCompany.MouseDown
        'move the form according to the change in mouse pointer
        _StartXY = Control.MousePosition
        _MouseDown = True

    End Sub

#Region "Load Image codes"


    ''' <summary>
    ''' Each icon and its caption label share one handler; the string must match a tool key in
    ''' frmMain's main menu.
    ''' </summary>
    Private Sub ImgAC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgAC.Click, lblAC.Click
        fp_ShowForm("mnuViewActivity")
    End Sub

    Private Sub imgClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgClient.Click, lblClient.Click
        fp_ShowForm("mnuViewClient")
    End Sub


    Private Sub ImgEC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgEC.Click, lblEC.Click
        fp_ShowForm("mnuViewExpense")
    End Sub

    Private Sub ImgEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgEmployee.Click, lblEmployee.Click
        fp_ShowForm("mnuViewEmployee")
    End Sub


    Private Sub ImgIR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgIR.Click, lblIR.Click
        fp_ShowForm("mnuBillingInvoiceReview")
    End Sub

    Private Sub ImgPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgPayment.Click, lblPayment.Click
        fp_ShowForm("mnuBillingApply")
    End Sub

    Private Sub IMgProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IMgProject.Click, lblProject.Click
        fp_ShowForm("mnuProjectsReview")
    End Sub

    Private Sub ImgVendor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgVendor.Click, lblVendor.Click
        fp_ShowForm("mnuVendors")
    End Sub


    Private Sub ImgCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgCompany.Click, lblCompany.Click
        fp_ShowForm("mnuSettingsCompany")
    End Sub

    Private Sub ImgSecurity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgSecurity.Click, lblSecurity.Click
        fp_ShowForm("mnuSecurity")
    End Sub


    ''' <summary>
    ''' Any error from showing help is ignored, so a failed help call does nothing visible.
    ''' </summary>
    Private Sub ImgTutorial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgTutorial.Click, lblTutorial.Click
        On Error Resume Next
        gp_ShowHelp(17, Me)
    End Sub

    ''' <summary>
    ''' Backup is offered only when gs_DataProvider is "JET"; for other providers the click is
    ''' ignored.
    ''' </summary>
    Private Sub ImgBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgBackup.Click, lblBackup.Click
        If gs_DataProvider = "JET" Then
            fp_ShowForm("mnuFileBackup")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Simulates a main-menu click by looking up the tool by key and passing it to the frmMain
    ''' handler for its menu group. The Select only runs when the lookup yields a tool.
    ''' </summary>
    Private Sub fp_ShowForm(ByVal mnuItem As String)
        Dim lt_Tool As ToolBase
        Cursor.Current = Cursors.WaitCursor
        Me.SuspendLayout()

        With frmMain.DefInstance
            lt_Tool = .MainMenu.Tools.Item(mnuItem)

            If Not lt_Tool Is Nothing Then

                ' Keys not listed, such as the view, vendor and company-settings tools, fall
                ' through to frmMain's mnuView handler.
                Select Case mnuItem
                    Case "mnuBillingInvoiceReview", "mnuBillingApply"
                        .mnuBilling(.MainMenu, New ToolClickEventArgs(lt_Tool, Nothing))
                    Case "mnuProjectsReview"
                        .mnuProjects(.MainMenu, New ToolClickEventArgs(lt_Tool, Nothing))
                    Case "mnuNewAccDB", "mnuSecurity"
                        .mnuFile(.MainMenu, New ToolClickEventArgs(lt_Tool, Nothing))
                    Case "mnuFileBackup", "mnuFileRestore"
                        .mnuUtilities(.MainMenu, New ToolClickEventArgs(lt_Tool, Nothing))
                    Case "mnuMoreReports"
                        .mnuReports(.MainMenu, New ToolClickEventArgs(lt_Tool, Nothing))
                    Case Else
                        .mnuView(.MainMenu, New ToolClickEventArgs(lt_Tool, Nothing))
                End Select
            End If

        End With
        Me.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Close is followed by Dispose so the form's resources are released as soon as it is closed.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub lblSendtoBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSendtoBack.Click
        Me.SendToBack()
    End Sub



#Region "Added for reports"
    ''' <summary>
    ''' All five report links share this handler; each link's Tag says which report it runs.
    ''' </summary>
    Private Sub lnklblRpt1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblRpt1.LinkClicked, lnklblRpt2.LinkClicked, lnklblRpt3.LinkClicked, lnklblRpt4.LinkClicked, lnklblRpt5.LinkClicked
        fp_ActivityCodeList(sender)
    End Sub


    ''' <summary>
    ''' Runs a stored report preview. When the first standard report permission is 0 and security is
    ''' on, it disables the report panel, posts a status message and stops.
    ''' </summary>
    Private Sub fp_ActivityCodeList(ByVal sender As Object)
        Dim lsa_Entry() As String
        Dim li_I As Short
        Dim li_SEC() As String
        Dim lsa_Array() As String
        Dim ls_File As String
        Dim laRpt() As String

        If gi_ReportsMenuStandardSec(0) = 0 And isSecurityOn() Then

            pnlReports.Enabled = False
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "No permission to run reports"
            Exit Sub
        End If

        ' From here errors are skipped and execution continues, so a Tag with too few fields or a
        ' failed registry read does not stop the method.
        On Error Resume Next

        ' The Tag holds four "|"-separated fields. The first names the setting to read, and the
        ' other three build the fallback value passed last, in the same "|" layout the result is
        ' parsed with.
        lsa_Entry = sender.tag.split("|")
        ls_File = CStr(GetRegistrySettings.gf_GetRegSetting("BQ90", DefInstance.Name, lsa_Entry(0), lsa_Entry(1) & "|" & AppPath & lsa_Entry(2) & "|" & lsa_Entry(3) & "|"))
        ' With Tag "A|B|C|D", the fallback is "B|" & AppPath & "C|D|", so laRpt(1) is AppPath &
        ' "C" and laRpt(2) is "D". These are the two values handed to gp_PrintReport.
        laRpt = ls_File.Split("|")
        Cursor.Current = Cursors.WaitCursor
        gp_PrintReport("PV", laRpt(1).Trim, laRpt(2).Trim, li_I, li_SEC, lsa_Array, "", True, "", False)
        Cursor.Current = Cursors.Default
    End Sub
#End Region


    ''' <summary>
    ''' Goes through fp_ShowForm, which sends this key to frmMain's mnuReports handler.
    ''' </summary>
    Private Sub lnkMoreReports_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoreReports.LinkClicked
        fp_ShowForm("mnuMoreReports")
    End Sub

    ''' <summary>
    ''' The clicked link's Tag is the target passed to Process.Start, so each of the three links
    ''' opens whatever its Tag holds.
    ''' </summary>
    Private Sub lblWeb3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblBillQuickWeb.LinkClicked, lblWeb4.LinkClicked, lblWeb3.LinkClicked
        Dim psi As New ProcessStartInfo(sender.Tag())
        System.Diagnostics.Process.Start(psi)
    End Sub


End Class
