' Serves the bill review form's filter dropdowns, its view-by selector and a memo hook on its main
' grid. Key presses on each client, project and employee combo go to one shared keyboard helper.
' Shared InitializeLayout handlers caption the wanted columns, hide all others, apply common
' layout and colours, and style row 0 as an "All ..." entry. The view-by combo records its trimmed
' text on Enter, then calls fp_ProjEmpToggle on Leave or after its list closes. A Leave with
' unchanged text therefore does no work.
#Region "Imports"
Imports system.Data.SqlClient
Imports C1.Win.C1Spell
Imports Infragistics.Win.UltraWinTree
#End Region

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

#Region "Class Variables (private)"
#End Region

#Region "Controls"
#End Region

#Region "Event Handlers fro Controls"

    Private Sub gridBR_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridBR.BeforeRowUpdate
        ' Skips all work while fi_SortinProgress equals -1, before the error handler is even set
        ' up.
        If fi_SortinProgress = -1 Then Exit Sub
        On Error GoTo HandleErr
        ' The memo is copied only while the global memo-call marker names this form. Clearing the
        ' marker afterwards means later row updates copy nothing until it is set again.
        If mdlGDecl.gs_MemoCall = "FRMBILLREV" Then
            ' The row's "Row" cell supplies the fs_Memo index. Appending "" turns a Nothing text
            ' into an empty string, and a Row value outside the Short range raises an error that
            ' jumps to HandleErr.
            fs_Memo(CShort(gridBR.ActiveRow.Cells("Row").Value)) = gridBR.ActiveRow.Cells("Memo").Text & ""
            mdlGDecl.gs_MemoCall = ""
        End If

Exit_HandlerErr:
        Exit Sub
' On error only the cursor is reset. The row update itself is not cancelled.
HandleErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbClient2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbClient2.KeyDown
        mdlGProc.gp_ddkeyup(e, cmbClient2, True)
    End Sub

    Private Sub cmbProject_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProject.KeyDown
        mdlGProc.gp_ddkeyup(e, cmbProject, True)
    End Sub

    Private Sub cmbProject2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProject2.KeyDown
        mdlGProc.gp_ddkeyup(e, cmbProject2, True)
    End Sub

    Private Sub cmbEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmp.KeyDown
        mdlGProc.gp_ddkeyup(e, cmbEmp, True)
    End Sub

    Private Sub cmbClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbClient.KeyDown
        mdlGProc.gp_ddkeyup(e, cmbClient, True)
    End Sub

    ''' <summary>
    ''' One handler serves both project combos. ProjectID and ProjectName must exist in the bound
    ''' data, since a missing key throws here with no handler.
    ''' </summary>
    Private Sub cmbProject2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProject2.InitializeLayout, cmbProject.InitializeLayout
        Dim ii As Integer

        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .Columns("ProjectID").Header.Caption = "ID"
                .Columns("ProjectID").Header.VisiblePosition = 0
                .Columns("ProjectID").Width = 200
                .Columns("ProjectName").Header.Caption = "Name"
                .Columns("ProjectName").Header.VisiblePosition = 1
                .Columns("ProjectName").Width = 250
                ' Hides every column except the two configured above, so extra fields in the data
                ' source never appear in the dropdown.
                For ii = 0 To .Columns.Count - 1
                    If Not (.Columns.Item(ii).Key = "ProjectID" Or .Columns.Item(ii).Key = "ProjectName") Then
                        .Columns(ii).Hidden = True
                    End If
                Next ii
            End With
        End With
        gp_SetGridlayout(e, False)  '3.4.07
        mdlGProc.gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Row 0 gets the "All" caption built from the custom project label. For example, a label
        ' of "Job" gives "All Jobs".
        mdlProcs.gp_SetFirstRowStyle(CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo), 0, "All " & gs_Project_CusLabels(0) & "s")
    End Sub

    ''' <summary>
    ''' Shared by cmbEmp and cmbEmp2. Five columns stay visible, and all five keys must be present
    ''' in the bound data.
    ''' </summary>
    Private Sub cmbEmp_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp2.InitializeLayout, cmbEmp.InitializeLayout
        Dim ii As Integer

        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .Columns("EmployeeID").Header.Caption = "ID"
                .Columns("EmployeeID").Width = 200
                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpMI").Header.Caption = "MI"
                .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("IsSub").Header.Caption = "Sub"

                For ii = 0 To .Columns.Count - 1
                    If Not (.Columns.Item(ii).Key = "EmployeeID" Or .Columns.Item(ii).Key = "EmpLName" Or .Columns.Item(ii).Key = "EmpFName" Or .Columns.Item(ii).Key = "EmpMI" Or .Columns.Item(ii).Key = "IsSub") Then
                        .Columns(ii).Hidden = True
                    End If
                Next ii
            End With
        End With
        gp_SetGridlayout(e, False)  '3.4.07
        mdlGProc.gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Unlike the project and client combos, this first-row caption is fixed text rather than a
        ' custom label.
        mdlProcs.gp_SetFirstRowStyle(CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo), 0, "All Managers")
    End Sub

    ''' <summary>
    ''' Shared by both client combos, following the same pattern as the project handler but with
    ''' five visible columns.
    ''' </summary>
    Private Sub cmbClient_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClient.InitializeLayout, cmbClient2.InitializeLayout
        Dim ii As Integer

        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .Columns("ClientID").Header.Caption = "ID"
                .Columns("ClientID").Width = 200
                .Columns("ClientCompany").Header.Caption = "Company"
                .Columns("ClientLName").Header.Caption = "Last Name"
                .Columns("ClientFName").Header.Caption = "First Name"
                .Columns("ClientMI").Header.Caption = "MI"

                For ii = 0 To .Columns.Count - 1
                    If Not (.Columns.Item(ii).Key = "ClientID" Or .Columns.Item(ii).Key = "ClientCompany" Or .Columns.Item(ii).Key = "ClientLName" Or .Columns.Item(ii).Key = "ClientFName" Or .Columns.Item(ii).Key = "ClientMI") Then
                        .Columns(ii).Hidden = True
                    End If
                Next ii
            End With
        End With
        gp_SetGridlayout(e, False)  '3.4.07
        mdlGProc.gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' The caption is built from the custom client label. For example, "Customer" gives "All
        ' Customers".
        mdlProcs.gp_SetFirstRowStyle(CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo), 0, "All " & gs_Client_CusLabels(0) & "s")
    End Sub

    Private Sub cmbViewBy_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.Enter
        ' Saved so that Leave can tell whether the user actually changed the view-by text.
        fs_GotFocusText = Me.cmbViewBy.Text.Trim
    End Sub

    Private Sub cmbViewBy_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.Leave
        ' The comparison uses trimmed text, so adding or removing spaces alone does not trigger a
        ' refresh.
        If fs_GotFocusText = Me.cmbViewBy.Text.Trim Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' Blank text is replaced with "<project label> Manager" before toggling, so
            ' fp_ProjEmpToggle always sees a non-empty choice.
            If Me.cmbViewBy.Text.Trim = "" Then
                Me.cmbViewBy.Text = gs_Project_CusLabels(0) & " Manager"
            End If
            Call fp_ProjEmpToggle()

        Catch ex As Exception
            ' Errors go through the shared handler, and Finally restores the cursor on either
            ' path.
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmbViewBy_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.AfterCloseUp
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' Runs on every close-up, even when the same item is picked again.
            Call fp_ProjEmpToggle()
            Me.cmbViewBy.Focus()
            ' Resyncing the saved text makes the next Leave see no change, so the toggle does not
            ' run a second time.
            fs_GotFocusText = Me.cmbViewBy.Text.Trim
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region

End Class
