' Runs the event handlers for a form whose grid, gridProgPay, holds the bill rows of the project
' chosen in the cmbBSID dropdown. Activation reloads the project list only when the shared
' timestamp g_dtProject is newer than f_dtLastRefreshed, then reloads the grid through
' fp_projectIDsearch whenever the dropdown has text. Closing the dropdown on its first row opens
' frmProject to add a project, and any other row reloads the grid. On close the form saves its
' window bounds and grid layout through the registry helpers, then disposes the data commands,
' adapter and datasets that the rest of the class shares. The grid handlers set column layout and
' totals, row colour, numeric key filtering and arrow or Enter movement between cells in edit
' mode.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class frmBillSched
    Inherits System.Windows.Forms.Form
    'This checks last refresh with date g_dtproject was updated

#Region "form events"

    ''' <summary>
    ''' Saves the window settings under the form's Name, then the grid layout. Any error while
    ''' saving is dropped by the empty Catch, so the Finally block still disposes the data objects.
    ''' </summary>
    Private Sub frmBillSched_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            System.Windows.Forms.Application.DoEvents()

            'Save form size/position settings
            With Me
                ' A normal window stores all four bounds plus State "0". A maximized window stores
                ' only State "2", so bounds saved by an earlier normal close stay in place. A
                ' minimized window writes nothing here.
                If .WindowState = System.Windows.Forms.FormWindowState.Normal Then
                    gf_SaveRegSetting("BQ90", .Name, "Top", .Top)
                    gf_SaveRegSetting("BQ90", .Name, "Height", .Height)
                    gf_SaveRegSetting("BQ90", .Name, "Width", .Width)
                    gf_SaveRegSetting("BQ90", .Name, "Left", .Left)
                    gf_SaveRegSetting("BQ90", .Name, "State", "0")
                ElseIf .WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                    gf_SaveRegSetting("BQ90", .Name, "State", "2")
                End If
            End With

            ' The form is hidden before the grid settings are saved and the state is reset to
            ' Normal, so those steps are not seen on screen.
            Me.Visible = False
            ' Passes the index of the last column in band 0 (Count - 1, so 14 columns give 13).
            ' The same bound is used for the column positions two lines down.
            gp_RegistrySetColWidths(Me, gridProgPay, gridProgPay.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetRowHeight(Me, gridProgPay)
            gp_RegistrySetColPos(Me, gridProgPay, gridProgPay.DisplayLayout.Bands(0).Columns.Count - 1)
            ' Saves the checked state of the toolbar tool keyed "kAutoFit" as "AFC". The CType
            ' cast throws if that tool is not a StateButtonTool; the empty Catch then skips the
            ' WindowState reset below.
            gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

            ' The state is reset to Normal only after it has been written, so the stored value is
            ' not affected.
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Catch
        Finally

            ' Runs whether or not saving failed. After this the commands, adapter and datasets
            ' can't be used again, and the shared DefInstance of the form is disposed last.
            f_BillSchedDelCmd.Dispose()
            f_BillSchedInsCmd.Dispose()
            f_BillSchedSelCmd.Dispose()
            f_BillSchedUpdCmd.Dispose()
            f_daBillSched.Dispose()
            f_dsBillSched.Dispose()
            f_dsProject.Dispose()

            DefInstance.Dispose(True)
        End Try

        ' Usage tracking ends only when the global tracker exists. It runs after the Try block, so
        ' it is skipped only if the Finally block itself throws.
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub
    ''' <summary>
    ''' Reloads the project dropdown only when the project data is newer than the last refresh. For
    ''' example, last refreshed at 10:00 and g_dtProject set at 10:05 gives a reload. The Finally
    ''' block stamps Now even if the reload throws, so a failed reload is not retried until
    ''' g_dtProject moves again.
    ''' </summary>
    Private Sub frmBillSched_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Try
            'If form is loaded already then dont reload
            Dim success As Boolean

            If f_dtLastRefreshed < g_dtProject Then
                success = fp_PopulateComboProjects()
            End If

        Catch ex As Exception
        Finally
            f_dtLastRefreshed = Now()
        End Try
        ' With an empty or all-blank dropdown the grid is left as it is. Otherwise the grid is
        ' searched again on every activation, even when no project changed.
        If cmbBSID.Text.Trim() & "" = "" Then
            'do nothing
        Else
            fp_projectIDsearch()
        End If
        gridProgPay.Visible = True
        Dim lForeColor As Integer = RGB(0, 0, 255)
        Dim lBackColor As Integer = RGB(0, 0, 0)
        ' Each activation ends with the grid shown and focus back on the project dropdown.
        cmbBSID.Focus()

    End Sub
#End Region

#Region "control events"
	''' <summary>
	''' Closing the form raises FormClosed, which saves settings and disposes the data objects. Any
	''' error is passed to gp_ErrHandler, and the cursor is reset before leaving through Bye.
	''' </summary>
	Private Sub cmdClose_Click()
		
		On Error GoTo ErrHandler
		
        Me.Close()
		
Bye: 
		Exit Sub
ErrHandler: 
        gp_ErrHandler(Err.Number, Err.Description, "frmBillSched_cmdClose_RowLoaded", False, False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Resume Bye
		
	End Sub
	
	''' <summary>
	''' Deletes the selected grid rows, or shows a message when none are selected. An error goes to
	''' the message box in ErrHandler.
	''' </summary>
	Private Sub cmdDelete_Click()
		
		On Error GoTo ErrHandler
		
        Me.gridProgPay.Refresh()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' -1 is the Visual Basic value of True, so the flag is raised before any rows are deleted.
		fi_DeleteinProgress = - 1
		
		If gridProgPay.Selected.Rows.Count = 0 Then
			MsgBox("Nothing Selected", MsgBoxStyle.Information)
		Else
			gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.DeleteRows)
		End If
		
		Exit Sub
ErrHandler: 
		MsgBox("Error Occurred. cmdDelete_Click_errhandler" & ErrorToString(), MsgBoxStyle.Exclamation, " Error No. " & Err.Description)
		
	End Sub
	
	''' <summary>
	''' Refresh does only the renumbering done by fp_RenumberAfterDelete; it does not reload the
	''' grid.
	''' </summary>
	Private Sub cmdRefresh_Click()
        Me.fp_RenumberAfterDelete()
    End Sub
    ''' <summary>
    ''' Key handling for the dropdown is passed to gp_ddkeyup with the key event, the combo itself
    ''' and True.
    ''' </summary>
    Private Sub cmbBSID_KeyDown(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles cmbBSID.KeyDown
        gp_ddkeyup(e, sender, True)
    End Sub
    ''' <summary>
    ''' Row 0 of the dropdown is the "_Add New ..." row styled in cmbBSID_InitializeLayout. Choosing
    ''' it starts a new project, and choosing any other row loads that project's bill rows into the
    ''' grid.
    ''' </summary>
    Private Sub cmbBSID_AfterCloseUp(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                    Handles cmbBSID.AfterCloseUp
        ' With no rows there is nothing to select, so the handler leaves before touching
        ' SelectedRow.
        If cmbBSID.Rows.Count < 1 Then
            'no records in dropdown, need to exit this event = bug in infragistics control
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim cmbCombo As Infragistics.Win.UltraWinGrid.UltraCombo
            Dim strComboName As String
            cmbCombo = sender
            strComboName = cmbCombo.Name
            If cmbCombo.SelectedRow Is Nothing Then
                cmbBSID.Value = ""
            Else
                If cmbCombo.SelectedRow.Index = 0 Then
                    Select Case strComboName
                        Case Is = "cmbBSID"
                            ' Blocked when security is on and any one of the three flags is 0; for
                            ' example, gi_ProjectSec(3) = 0 alone is enough. The And and Or
                            ' operators don't short-circuit, so all three array elements are read
                            ' even when security is off.
                            If gb_SecurityOn And (gi_MainSec(16) = 0 Or gi_ProjectSec(0) = 0 Or gi_ProjectSec(3) = 0) Then
                                MessageBox.Show("You don't have permisssions to add new " & gs_Project_CusLabels(0),
                                 "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else

                                ' frmProject is made a child of the main MDI window, restored if
                                ' minimized and brought to the front before cmdNew_Click starts a
                                ' new record.
                                With frmProject.DefInstance
                                    .MdiParent = frmMain.DefInstance
                                    If .WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                                        .WindowState = System.Windows.Forms.FormWindowState.Normal
                                    End If
                                    .Show()
                                    .BringToFront()
                                    .cmdNew_Click()
                                End With
                            End If
                    End Select

                    ' Clearing the selection keeps the dropdown from staying on the add row, so
                    ' closing it again does not reopen the add path.
                    cmbCombo.SelectedRow = Nothing
                Else

                    ' Painting is suspended while the grid reloads, so it redraws once. DoEvents
                    ' then lets that repaint happen before the cursor is reset in Finally.
                    gridProgPay.BeginUpdate()
                    Me.fp_projectIDsearch()
                    gridProgPay.EndUpdate()

                    System.Windows.Forms.Application.DoEvents()

                End If
            End If


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Shows only the ID and name of each project and applies the shared grid and colour settings.
    ''' The first row is then styled as the add row that AfterCloseUp checks for by index 0. Saved
    ''' dropdown preferences are loaded last, after these defaults are set.
    ''' </summary>
    Private Sub cmbBSID_InitializeLayout(ByVal sender As Object,
         ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
  Handles cmbBSID.InitializeLayout
        Const FirstCol As Integer = 0
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                With .Columns("ProjectID")
                    .Header.Caption = gs_Project_CusLabels(0) & " ID"
                    .Width = 130
                End With
                With .Columns("ProjectName")
                    .Header.Caption = "Name"
                    .Width = 150
                End With
                Dim c As Integer
                For c = FirstCol To .Columns.Count - 1
                    ' Every column other than ProjectID and ProjectName is hidden, so any extra
                    ' column in the source data stays hidden too.
                    If Not (.Columns(c).Key = "ProjectID" Or .Columns(c).Key = "ProjectName") Then
                        .Columns(c).Hidden = True
                    End If
                Next c

            End With
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        gp_SetFirstRowStyle(cmbBSID, 0, "_Add New ...")

        gp_GetPreferencesDropDowns2(Me.Name, Me.cmbBSID, Me.cmbBSID.DisplayLayout.Bands(0).Columns.Count, False, False)
    End Sub

    ''' <summary>
    ''' Sets the order (positions 0 to 12), captions, alignment and formats of the bound columns.
    ''' Indexing by key throws if the data source lacks any of these column names. BSDBillNum and
    ''' calc_BSDNetBill are disabled, so users can't edit them.
    ''' </summary>
    Private Sub gridProgPay_InitializeLayout(ByVal sender As Object,
        ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
 Handles gridProgPay.InitializeLayout

        Dim strSummaryCols As String
        With e.Layout.Bands(0)
            .Columns("ProjectID").Header.VisiblePosition = 0
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & "ID"
            .Columns("ProjectID").Hidden = True

            .Columns("BSDBillNum").Header.VisiblePosition = 1
            .Columns("BSDBillNum").Header.Caption = "Bill #"
            .Columns("BSDBillNum").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDBillNum").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDBillNum").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

            .Columns("BSDAmount").Header.VisiblePosition = 2
            .Columns("BSDAmount").Header.Caption = "Amount"
            .Columns("BSDAmount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDAmount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            ' The "c" currency format uses BQNumberFormatInfo, which is also applied to the other
            ' currency columns and to the "n" percent columns below.
            .Columns("BSDAmount").Format = "c"
            .Columns("BSDAmount").FormatInfo = BQNumberFormatInfo

            .Columns("BSDRetainerAppliedAmt").Header.VisiblePosition = 3
            .Columns("BSDRetainerAppliedAmt").Header.Caption = "Retainer"
            .Columns("BSDRetainerAppliedAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDRetainerAppliedAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDRetainerAppliedAmt").Format = "c"
            .Columns("BSDRetainerAppliedAmt").FormatInfo = BQNumberFormatInfo

            .Columns("calc_BSDNetBill").Header.VisiblePosition = 4
            .Columns("calc_BSDNetBill").Header.Caption = "Net Bill"
            .Columns("calc_BSDNetBill").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("calc_BSDNetBill").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("calc_BSDNetBill").Format = "c"
            .Columns("calc_BSDNetBill").FormatInfo = BQNumberFormatInfo
            .Columns("calc_BSDNetBill").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

            .Columns("BSDInclExp").Header.VisiblePosition = 5
            .Columns("BSDInclExp").Header.Caption = "Exp"
            .Columns("BSDInclExp").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("BSDInclExp").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("BSDInclExp").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

            .Columns("BSDInclExtra").Header.VisiblePosition = 6
            .Columns("BSDInclExtra").Header.Caption = "Ext"
            .Columns("BSDInclExtra").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("BSDInclExtra").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("BSDInclExtra").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

            .Columns("BSDPercent").Header.VisiblePosition = 7
            .Columns("BSDPercent").Header.Caption = "% Con Amt"
            .Columns("BSDPercent").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDPercent").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDPercent").Format = "n"
            .Columns("BSDPercent").FormatInfo = BQNumberFormatInfo

            .Columns("BSDRetainerAppliedPerc").Header.VisiblePosition = 8
            .Columns("BSDRetainerAppliedPerc").Header.Caption = "% Ret"
            .Columns("BSDRetainerAppliedPerc").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDRetainerAppliedPerc").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("BSDRetainerAppliedPerc").Format = "n"
            .Columns("BSDRetainerAppliedPerc").FormatInfo = BQNumberFormatInfo

            .Columns("BSDDate").Header.VisiblePosition = 9
            .Columns("BSDDate").Header.Caption = "Date"

            .Columns("BSDNotes").Header.VisiblePosition = 10
            .Columns("BSDNotes").Header.Caption = "Notes"
            .Columns("BSDNotes").CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            .Columns("BSDNotes").VertScrollBar = True

            .Columns("TransactionID").Header.VisiblePosition = 11
            .Columns("TransactionID").Header.Caption = "ID"
            .Columns("TransactionID").Hidden = True

            .Columns("BSShowNotesonInv").Header.VisiblePosition = 12
            .Columns("BSShowNotesonInv").Header.Caption = "Show Notes on Invoice"
            .Columns("BSShowNotesonInv").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

            .Columns("BSDCounter").Hidden = True
            .Columns("TransNumOld").Hidden = True
            .Columns("BSDStatus").Hidden = True

            .Columns("BSDBillSchedAmtPerc").Hidden = True
            ' LastUpdated can be activated but not edited, and it stays hidden.
            .Columns("LastUpdated").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("LastUpdated").Hidden = True

        End With

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' Total rows are shown for the three currency columns: amount, retainer and net bill.
        strSummaryCols = "BSDAmount,BSDRetainerAppliedAmt,calc_BSDNetBill"
        gp_SetGridSummary(strSummaryCols, gridProgPay, False, "BSDAmount,BSDRetainerAppliedAmt,calc_BSDNetBill")

    End Sub
    ''' <summary>
    ''' Outside edit mode only the Shift rule applies. In edit mode, Enter and Right move to the
    ''' next cell, Left to the previous one, and Up and Down to the cell above or below. Each move
    ''' exits edit mode first, which commits the typed value, then moves, then re-enters edit mode.
    ''' For example, typing 500 in Amount and pressing Right saves 500 and opens Retainer for
    ''' editing.
    ''' </summary>
    Private Sub gridProgPay_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) _
                               Handles gridProgPay.KeyDown

        gridProgPay.BeginUpdate()
        ' With Shift held and at least one row present, the last row is deselected on every key
        ' press, even when no cell is being edited.
        If e.Shift AndAlso gridProgPay.Rows.Count > 0 Then
            gridProgPay.Rows(gridProgPay.Rows.Count - 1).Selected = False
        End If
        gridProgPay.EndUpdate()

        Try
            ' CurrentState is a set of flags, so the InEdit bit is masked out and compared. Any
            ' state without it ends the handler here.
            If Not (gridProgPay.CurrentState And Infragistics.Win.UltraWinGrid.UltraGridState.InEdit) = Infragistics.Win.UltraWinGrid.UltraGridState.InEdit Then
                Exit Sub
            End If
            ' Enable return key to change cells
            If e.KeyCode = System.Windows.Forms.Keys.Return Then
                ' Purpose of this segment is to ensure the last change made is committed, do not remove
                e.Handled = True
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextCell, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Left Then
                ' Purpose of this segment is to ensure the last change made is committed, do not remove
                e.Handled = True
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevCell, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Right Then
                ' Purpose of this segment is to ensure the last change made is committed, do not remove
                e.Handled = True
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextCell, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            End If

            If e.KeyCode = System.Windows.Forms.Keys.Up Then
                ' Purpose of this segment is to ensure the last change made is committed, do not remove
                e.Handled = True
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.AboveCell, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                ' Purpose of this segment is to ensure the last change made is committed, do not remove
                e.Handled = True
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.BelowCell, False, False)
                gridProgPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    ''' <summary>
    ''' Keys typed into the five numeric columns and BSDAmount are filtered by gp_DoNumKeyPress.
    ''' Date, notes and check box columns take any key, as does the case with no active cell.
    ''' </summary>
    Private Sub gridProgPay_KeyPress(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                Handles gridProgPay.KeyPress
        If gridProgPay.ActiveCell Is Nothing Then Exit Sub

        Select Case gridProgPay.ActiveCell.Column.Key
            Case "BSDBillNum", "BSDRetainerAppliedAmt", "calc_BSDNetBill",
                "BSDPercent", "BSDRetainerAppliedPerc"
                gp_DoNumKeyPress(e)
            Case "BSDAmount"
                gp_DoNumKeyPress(e)
        End Select
    End Sub
    ''' <summary>
    ''' Colours each row as it is loaded. TransactionID text that is empty or "0" gives black, and
    ''' any other text, such as "1532", gives blue. Appending "" keeps strTest a string.
    ''' </summary>
    Private Sub gridProgPay_InitializeRow(ByVal sender As Object,
               ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridProgPay.InitializeRow

        On Error GoTo ErrHandler
        Dim strTest As String
        strTest = Trim(e.Row.Cells("TransactionID").Text) & ""
        If IsDBNull(strTest) Or strTest = "0" Or strTest = "" Then
            e.Row.Appearance.ForeColor = System.Drawing.Color.Black
        Else  'not blank
            e.Row.Appearance.ForeColor = System.Drawing.Color.Blue
        End If

Bye:
        Exit Sub
ErrHandler:
        ' An error while colouring is reported through gp_ErrHandler, and the row keeps its
        ' current colour.
        gp_ErrHandler(Err.Number, Err.Description, "frmBillSched_gridProgPay_RowLoaded", False, False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Resume Bye
    End Sub

    Private Sub gridProgPay_Error(ByVal sender As Object,
        ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) _
        Handles gridProgPay.Error
        ' Cancelling stops the grid from showing its own error message. Nothing else in this
        ' handler reports the error.
        e.Cancel = True
    End Sub

#End Region

End Class
