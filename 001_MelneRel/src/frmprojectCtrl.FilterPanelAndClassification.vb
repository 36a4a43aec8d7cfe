' Event handlers for the project control form's filter panel, employee combo, classification
' column and two assignment grids. Picking an employee either opens the employee form for a new
' record (row 0, permissions allowing) or stores the ID and refreshes grids, combos and the
' employee filter. fp_formIncreseDecrese must run before the filter group box is toggled, because
' it measures the height difference that OnGroupBoxExpandedStateChanged uses to shift and resize
' the tab control. Typing in each grid is limited to one column, and an edited classification in
' gridAssigned is written straight to the ProjectControl table.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Shared

Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

#Region " Module Level Declarations Region "

#Region "     Enums Declaration Region "

#Region "Module Level Enum Declaration Properties"
    Public Enum FilterType
        PROJECT = 0
        EMPLOYEE = 1
        ACTIVITY = 2
        EXPENSE = 3
    End Enum
    Public Enum ViewBY
        Project = 0
        Employee = 1
        Classification = 2
    End Enum

    Private Enum ContType
        None = 0
        EXPENSE = 1
        ACTIVITY = 2
    End Enum


#End Region

#End Region

#Region "Module Level Variable Declaration Properties"
    Private SizeBeforeChange As Double
    ''' <summary>
    ''' Expanded minus collapsed height of grpBxFilter; stays zero until fp_formIncreseDecrese
    ''' measures it, so toggling earlier moves nothing.
    ''' </summary>
    Private nGrpBoxheightDiff As Integer
#End Region

#Region "Controls"
#End Region

#End Region

#Region "     Event Procedure Region "

#Region "     Editor/Grid Based Events Region "

    Private Sub cmbEmployeeID_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbEmployeeID.RowSelected
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            ' sender is late-bound here, which Option Strict Off allows; a null SelectedRow means
            ' a deselection, which is ignored.
            If sender.SelectedRow IsNot Nothing Then
                If sender.SelectedRow.Index = 0 Then ' 0 is index defined for adding a new employee
                    ' VB's And/Or evaluate every operand; the feature is blocked when security is
                    ' on and any one of the three permission entries is zero.
                    If gb_SecurityOn And (gi_MainSec(16) = 0 Or gi_ProjectSec(0) = 0 Or gi_ProjectSec(3) = 0) Then
                        MessageBox.Show("You need a higher level of permissions for this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' The flag is True only while the employee form is being shown and started
                        ' on a new record.
                        blnExitProjectIDValEvent = True
                        With frmEmp.DefInstance
                            .MdiParent = frmMain.DefInstance
                            If .WindowState = FormWindowState.Minimized Then
                                .WindowState = FormWindowState.Normal
                            End If
                            .Show()
                            .BringToFront()
                            .cmdNew_Click()
                        End With
                        blnExitProjectIDValEvent = False
                        ' Clearing the selection stops the "new employee" row from staying
                        ' selected in the combo.
                        sender.SelectedRow = Nothing
                    End If
                Else
                    ' The stored ID is set first so the grid refresh, combo refresh and employee
                    ' filter that follow all see the new employee; the empty argument clears the
                    ' activity filter.
                    s_UserID = cmbEmployeeID.ActiveRow.Cells("EmployeeID").Value.ToString
                    fp_RefreshGrids(funGetViewBy)
                    ' 10655: Refresh the EmpViewBy FilterName
                    fp_RefreshCombosTb2EmpView()

                    ' 10655: Refresh the EmpViewBy the filter name and clear for activity
                    fp_FilterGridForTb2(cmbEmployeeID.Text, FilterType.EMPLOYEE, "")

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The height difference is found by forcing the box open, then closed, e.g. 120 expanded and
    ''' 20 collapsed gives 100. The handler is attached only after this, so the measuring toggles do
    ''' not move the tab control. The saved state (default "0", read as False) is applied last, and
    ''' it fires the handler if it reopens the box.
    ''' </summary>
    Private Sub fp_formIncreseDecrese()
        Dim nTempWidth1, nTempWidth2 As Integer
        grpBxFilter.Expanded = True

        nTempWidth1 = grpBxFilter.Height
        grpBxFilter.Expanded = False

        nTempWidth2 = grpBxFilter.Height
        nGrpBoxheightDiff = nTempWidth1 - nTempWidth2

        AddHandler grpBxFilter.ExpandedStateChanged, AddressOf OnGroupBoxExpandedStateChanged

        grpBxFilter.Expanded = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "grpBxFilter", "0")

    End Sub
    ''' <summary>
    ''' With a difference of 100, expanding shrinks TBProjCtrl from 500 to 400 and moves it from Y
    ''' 150 to 250; collapsing negates the value and undoes both.
    ''' </summary>
    Private Sub OnGroupBoxExpandedStateChanged(sender As Object, e As EventArgs)
        Dim GoupBox As Infragistics.Win.Misc.UltraExpandableGroupBox = DirectCast(sender, Infragistics.Win.Misc.UltraExpandableGroupBox)

        If GoupBox Is Nothing Then
            Exit Sub
        End If

        Dim nSaveHeightDiff As Integer

        nSaveHeightDiff = nGrpBoxheightDiff

        If GoupBox.Expanded = False Then
            nSaveHeightDiff = nSaveHeightDiff * -1
        End If

        TBProjCtrl.Height = TBProjCtrl.Height - nSaveHeightDiff

        Dim osender As Control = TBProjCtrl
        TBProjCtrl.Location = New Point(osender.Location.X, osender.Location.Y + nSaveHeightDiff)
    End Sub

    Private Sub cmbClassification_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbClassification.BeforeDropDown
        Try
            'Changes done to make the combo to use about 20 charaters in the grid
            'instead of entire size originally set in the Combo width in UI (i.e.90)
            cmbClassification.Width = 50
        Catch ex As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' Band 0's headers are hidden so the dropdown shows only values.
    ''' </summary>
    Private Sub cmbClassification_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClassification.InitializeLayout
        e.Layout.Bands(0).ColHeadersVisible = False
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub


    ''' <summary>
    ''' Only Col5 accepts typed characters; other keys are marked handled. With no active cell, the
    ''' exception is swallowed and the key passes through.
    ''' </summary>
    Private Sub gridAssigned_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridAssigned.KeyPress
        Try
            If gridAssigned.ActiveCell.Column.Key <> "Col5" Then
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The same rule for gridUnAssigned, where only Col6 is editable.
    ''' </summary>
    Private Sub gridUnAssigned_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridUnAssigned.KeyPress
        Try
            If gridUnAssigned.ActiveCell.Column.Key <> "Col6" Then
                e.Handled = True
            End If
        Catch ex As Exception
        End Try

    End Sub


    Private Sub frmprojectCtrl_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        ' Stores the form width at the start of a user resize.
        SizeBeforeChange = Me.Width

    End Sub

    Private Sub frmprojectCtrl_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Try


        Catch ex As Exception
        End Try

    End Sub


    Private Sub gridAssigned_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridAssigned.AfterCellUpdate
        Dim strSQL As String

        Try
            ' 9935: Only Update the Classification if the first column is selected
            If e.Cell.Column.Key = "Col5" Then
                ' Single quotes are doubled so names with apostrophes stay inside the SQL
                ' literals. ControlType=1 equals the value of ContType.EXPENSE, and the row is
                ' located through the active row's Col1, assumed to be the edited row.
                strSQL = "UPDATE ProjectControl " & "SET Classification='" & Replace(e.Cell.Text, "'", "''") & _
                    "' WHERE ProjectID='" & Replace(cmbProjectID.Text, "'", "''") & _
                    "' AND ControlType=1 AND ControlID='" & Replace(gridAssigned.ActiveRow.Cells("Col1").Value.ToString, "'", "''") & "'"

                ' Any failure of the update is reported, so an edit that was not saved is not
                ' mistaken for a saved one.
                gf_ExecuteQuery(strSQL, Nothing)
            End If
        Catch ex As Exception
            MessageBox.Show("The classification could not be saved." & vbCrLf & ex.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub cmbViewBy_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.ValueChanged
        If cmbViewBy.ActiveRow IsNot Nothing Then
            ' The Val cell of the chosen view row sets which controls are visible.
            fp_setVisibleInvisble(cmbViewBy.ActiveRow.Cells("Val").Value)
        End If
        ' This runs whether or not a view row is active.
        radActivity.Checked = True  'The radio button to be always selected and enabled to filter the data

    End Sub


    Private Sub grdEmployeeProjectData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdEmployeeProjectData.KeyDown
        ' Key handling is passed to the shared grid navigation routine.
        gp_GridNavigation(grdEmployeeProjectData, e)
    End Sub

#End Region

#End Region

End Class
