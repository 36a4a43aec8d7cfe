' Handles two mouse events of the company navigator form. Moving over the utilities panel restores
' any highlighted utility icons to their normal look. Double-clicking a TN1 tree node opens a
' time-card or expense-log window already narrowed to that node. The double-click handler splits
' node keys on commas: field 0 holds an ID, fields 2 and 3 a start and end date, and field 4 a
' marker compared with EL. It writes the chosen ID and date span into the target form's combos,
' refreshes that form, then adds grid filters; chkViewbyProject decides whether an ID is read as
' an employee or a project.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmNavCompany
    Inherits System.Windows.Forms.Form

    Private Sub pnlUtilities_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlUtilities.MouseMove
        ' Work is done only while fb_GlowOn is set, and it is cleared at the end, so a run of
        ' mouse moves reloads images at most once until the flag is set again.
        If fb_GlowOn = True Then
            ' Each enabled icon whose Tag is 1 gets its normal image reloaded from fs_LoadPath and
            ' its label dimmed, and its Tag goes back to 0 so it is skipped next time.
            If IMgRestore.Enabled = True And IMgRestore.Tag = 1 Then
                IMgRestore.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "restore_75x75.png"))
                lblRestore.ForeColor = Color.DimGray
                IMgRestore.Tag = 0
            End If

            If ImgTutorial.Enabled = True And ImgTutorial.Tag = 1 Then
                ImgTutorial.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Tutorial_75x75.png"))
                lblTutorial.ForeColor = Color.DimGray
                ImgTutorial.Tag = 0
            End If
            If ImgSecurity.Enabled = True And ImgSecurity.Tag = 1 Then
                ImgSecurity.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Permissions_75x75.png"))
                lblSecurity.ForeColor = Color.DimGray
                ImgSecurity.Tag = 0
            End If

            If ImgBackup.Enabled = True And ImgBackup.Tag = 1 Then
                ImgBackup.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "backup_75x75.png"))
                lblBackup.ForeColor = Color.DimGray
                ImgBackup.Tag = 0
            End If

            fb_GlowOn = False
        End If
    End Sub

    Private Sub TN1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TN1.DoubleClick
        'This event shows the time related records of the Project/Employee when user double clicks on the row of TN1.

        If TN1.ActiveNode.Key = "TE" Or TN1.ActiveNode.Key = "EL" Then
            Exit Sub
        End If

        Dim bytValid As Boolean
        Dim tree As UltraTree = CType(sender, UltraTree)
        Dim strStartDate As String = ""
        Dim strEndDate As String = ""
        Dim bytViewByProject As Boolean = False
        Dim blnByProject As Boolean
        Dim strTmp As String
        Dim strTmp2 As String
        Dim arr() As String
        Dim arr2() As String

        ' Only a double-click landing on the node's text or selectable area counts; double-clicks
        ' on any other part of the tree exit here.
        If TypeOf CType(tree.UIElement, ControlUIElementBase).LastElementEntered Is NodeSelectableAreaUIElement _
                Or TypeOf CType(tree.UIElement, ControlUIElementBase).LastElementEntered Is NodeTextUIElement Then
        Else
            Exit Sub
        End If

        ' Four cases follow. Checkbox on: a parent's ID is a project; a leaf's ID is an employee
        ' and its parent's a project. Checkbox off: a parent's ID is an employee; a leaf's ID is a
        ' project and its parent's an employee.
        blnByProject = chkViewbyProject.Checked
        If blnByProject = True Then
            'Check if the selected node has child node, please note this has an effect on the resulting filter of the grid.
            If TN1.ActiveNode.HasNodes = True Then
                bytValid = False
                If TN1.ActiveNode.Parent.Key = "EL" Then
                    bytViewByProject = True
                Else
                    bytViewByProject = False
                End If
                arr = TN1.ActiveNode.Key.Split(","c)
                strTmp2 = arr(0)
                Dim strNodeDate As String
                ' The span runs from the earliest child start (field 2) to the latest child end
                ' (field 3). For example, children covering day 3 to day 10 and day 1 to day 5
                ' give day 1 to day 10. An empty string means no date yet; CDate throws on text it
                ' cannot parse.
                For intCn As Integer = 0 To tree.ActiveNode.Nodes.Count - 1
                    arr2 = Split(tree.ActiveNode.Nodes(intCn).Key, ",")
                    strNodeDate = arr2(2)
                    If strStartDate <> "" Then
                        If CDate(strNodeDate) < CDate(strStartDate) Then
                            strStartDate = strNodeDate
                        End If
                    Else
                        strStartDate = strNodeDate
                    End If

                    strNodeDate = arr2(3)
                    If strEndDate <> "" Then
                        If CDate(strNodeDate) > CDate(strEndDate) Then
                            strEndDate = strNodeDate
                        End If
                    Else
                        strEndDate = strNodeDate
                    End If
                Next
            Else
                ' For a leaf the dates come from the leaf itself, and its field 4 picks the target
                ' form instead of the parent's key.
                bytValid = True
                arr2 = Split(TN1.ActiveNode.Key, ",")        'Set the key to array delimiting by (,).
                strTmp = arr2(0)
                strStartDate = arr2(2)
                strEndDate = arr2(3)
                arr = TN1.ActiveNode.Parent.Key.Split(","c)
                strTmp2 = arr(0)
                If arr2(4) = "EL" Then
                    bytViewByProject = True
                Else
                    bytViewByProject = False
                End If
            End If
        Else
            ' With the checkbox off the same span logic runs, but the parent's ID goes to strTmp
            ' and bytValid is True, so the target form is driven by employee.
            If TN1.ActiveNode.HasNodes = True Then
                bytValid = True
                If TN1.ActiveNode.Parent.Key = "EL" Then
                    bytViewByProject = True
                Else
                    bytViewByProject = False
                End If
                arr = TN1.ActiveNode.Key.Split(","c)
                strTmp = arr(0)
                Dim strNodeDate As String
                For intCn As Integer = 0 To tree.ActiveNode.Nodes.Count - 1
                    arr2 = Split(tree.ActiveNode.Nodes(intCn).Key, ",")
                    strNodeDate = arr2(2)
                    If strStartDate <> "" Then
                        If CDate(strNodeDate) < CDate(strStartDate) Then
                            strStartDate = strNodeDate
                        End If
                    Else
                        strStartDate = strNodeDate
                    End If

                    strNodeDate = arr2(3)
                    If strEndDate <> "" Then
                        If CDate(strNodeDate) > CDate(strEndDate) Then
                            strEndDate = strNodeDate
                        End If
                    Else
                        strEndDate = strNodeDate
                    End If
                Next

            Else
                ' A leaf here sets strTmp2 from its own ID and strTmp from its parent's, the
                ' reverse of the checked-box leaf case.
                bytValid = False
                arr2 = Split(TN1.ActiveNode.Key, ",")
                strTmp2 = arr2(0)
                strStartDate = arr2(2)
                strEndDate = arr2(3)
                arr = TN1.ActiveNode.Parent.Key.Split(","c)
                strTmp = arr(0)
                If arr2(4) = "EL" Then
                    bytViewByProject = True
                Else
                    bytViewByProject = False
                End If
            End If
        End If
        ' bytViewByProject False opens the time-card form and True the expense-log form; both
        ' branches fill the form the same way.
        If bytViewByProject = False Then
            ' Only a form not yet loaded is attached to the main MDI window and has its
            ' kAutoRefresh toggle unchecked. An already-open form keeps its current toggle state.
            If frmMain.DefInstance.IsLoaded("frmTimeCard", False) = False Then
                With frmTimeCard.DefInstance
                    .MdiParent = frmMain.DefInstance
                    CType(.TB.Tools("kAutoRefresh"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                End With
            End If
            With frmTimeCard.DefInstance
                ' bytValid True views by employee using strTmp; False views by project using
                ' strTmp2, each over a Custom time frame with the computed dates.
                If bytValid = True Then
                    .cmbViewBy.Text = gs_Employee_CusLabels(0)
                    .cmbEmp.Text = strTmp
                    .cmbTimeFrame.Text = "Custom"
                    .dateFrom.Text = strStartDate
                    .dateTo.Text = strEndDate
                    .dateTo.Visible = True
                Else
                    .cmbViewBy.Text = gs_Project_CusLabels(0)
                    .cmbProj.Text = strTmp2
                    .cmbTimeFrame.Text = "Custom"
                    .dateFrom.Text = strStartDate
                    .dateTo.Text = strEndDate
                    .dateTo.Visible = True

                End If
                ' The refresh runs first with the values just set, and the column filters are
                ' added afterward. An exception in any step skips the remaining steps, so the form
                ' may not be shown; nothing is reported.
                Try
                    .cmdRefresh_Click()
                    ' Two Equals conditions joined by Or keep rows whose ApprovalStatus is 1 or 3.
                    .gridTE.Rows.ColumnFilters.Item("ApprovalStatus").FilterConditions.Add(FilterComparisionOperator.Equals, "1")
                    .gridTE.Rows.ColumnFilters.Item("ApprovalStatus").FilterConditions.Add(FilterComparisionOperator.Equals, "3")
                    .gridTE.Rows.ColumnFilters.Item("ApprovalStatus").LogicalOperator = FilterLogicalOperator.Or

                    ' The extra ID filter applies only to leaf nodes. A checked-box leaf narrows
                    ' the employee view to the parent project, and an unchecked-box leaf narrows
                    ' the project view to the parent employee.
                    If bytValid = True Then
                        If blnByProject = True Then
                            .gridTE.Rows.ColumnFilters.Item("ProjectID").FilterConditions.Add(FilterComparisionOperator.Equals, strTmp2)
                        End If
                    Else
                        If blnByProject = False Then
                            .gridTE.Rows.ColumnFilters.Item("EmployeeID").FilterConditions.Add(FilterComparisionOperator.Equals, strTmp)
                        End If
                    End If

                    ' CalledFromNavigator is set only on the time-card path, not on the
                    ' expense-log path.
                    .CalledFromNavigator = True
                    .Show()
                    ' UpdateMode is set after Show and only for the time-card grid.
                    .gridTE.UpdateMode = UpdateMode.OnRowChangeOrLostFocus
                    .BringToFront()
                Catch ex As Exception
                End Try
            End With
        Else
            ' The expense-log path uses cmbTimeFrame1 and gridEl but otherwise repeats the
            ' time-card setup, filters and ordering.
            If frmMain.DefInstance.IsLoaded("frmExpLog", False) = False Then
                With frmExpLog.DefInstance
                    .MdiParent = frmMain.DefInstance
                    CType(.TB.Tools("kAutoRefresh"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                End With
            End If

            With frmExpLog.DefInstance
                If bytValid = True Then
                    .cmbViewBy.Text = gs_Employee_CusLabels(0)
                    .cmbEmp.Text = strTmp
                    .cmbTimeFrame1.Text = "Custom"
                    .dateFrom.Text = strStartDate
                    .dateTo.Text = strEndDate
                    .dateTo.Visible = True
                Else
                    .cmbViewBy.Text = gs_Project_CusLabels(0)
                    .cmbProj.Text = strTmp2
                    .cmbTimeFrame1.Text = "Custom"
                    .dateFrom.Text = strStartDate
                    .dateTo.Text = strEndDate
                    .dateTo.Visible = True

                End If
                Try
                    .cmdRefresh_Click()
                    .gridEl.Rows.ColumnFilters.Item("ApprovalStatus").FilterConditions.Add(FilterComparisionOperator.Equals, "1")
                    .gridEl.Rows.ColumnFilters.Item("ApprovalStatus").FilterConditions.Add(FilterComparisionOperator.Equals, "3")
                    .gridEl.Rows.ColumnFilters.Item("ApprovalStatus").LogicalOperator = FilterLogicalOperator.Or

                    If bytValid = True Then
                        If blnByProject = True Then
                            .gridEl.Rows.ColumnFilters.Item("ProjectID").FilterConditions.Add(FilterComparisionOperator.Equals, strTmp2)
                        End If
                    Else
                        If blnByProject = False Then
                            .gridEl.Rows.ColumnFilters.Item("EmployeeID").FilterConditions.Add(FilterComparisionOperator.Equals, strTmp)
                        End If
                    End If

                    ' The form is shown and brought to the front only when every step before it in
                    ' the Try succeeded.
                    .Show()
                    .BringToFront()
                Catch ex As Exception
                End Try
            End With
        End If
    End Sub

End Class
