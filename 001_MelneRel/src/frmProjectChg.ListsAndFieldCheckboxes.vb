' Lets the user change projects: each editable field is paired with a checkbox, and the checkbox
' is checked whenever the field's text is non-empty after a change. subInitializeForm fills the
' fixed value lists, points the select and update commands at the shared connection, copies text
' length limits from the project form, and disables the recurring amount and frequency controls.
' cmbContType_AfterCloseUp later turns those controls on only for the three recurring contract
' types. Each combo's InitializeLayout handler captions and sizes its dropdown columns. The
' project dropdown grid is opened by the toggle button and closed by leaving the button, textbox
' and grid, by clicking the form, or by entering the form; on closing, the grid's selection is
' summarized in txtDrpDwn while fb_SkipValidation is raised.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Partial Public Class frmProjectChg
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Lazily creates the shared instance when none is held or the held one was disposed, so a
    ''' closed form is rebuilt on the next Get rather than handed back unusable.
    ''' </summary>
    Public Shared Property DefInstance() As frmProjectChg
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is True only while the New call below runs, then is reset.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmProjectChg
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the value the Get returns.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmProjectChg)
            ' Storing Nothing here makes the next Get construct a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Called to prepare the form; the toolbar and colour work runs outside the Try, so only the
    ''' list, command and control setup below reports errors through gp_ExceptionHandler.
    ''' </summary>
    Private Sub subInitializeForm()

        frmProjectChg_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        ' The stored setting defaults to "0"; only an exact "1" docks the first toolbar on the
        ' right, and any other value leaves the toolbar where it is.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then

            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right

        End If
        'To set the Color preferences
        subSetColorPreferences()

        Try

            ' Plain string arrays bound as DataSource give the combo a single unnamed column,
            ' which is why the InitializeLayout handlers for these combos use Columns(0) and hide
            ' the header; the array order is the order shown in the list.
            Dim RecrFreq() As String = {"Weekly", "Biweekly", "Semimonthly", "Monthly", "Bimonthly", "Quarterly", "Semi-Annually", "Annually", "Upon Limit"}
            Me.cmbRecrFreq.DataSource = RecrFreq
            ' The three entries starting with "Recurring" must match the Case labels in
            ' cmbContType_AfterCloseUp exactly, or picking them will not enable the recurring
            ' controls.
            Dim ContType() As String = {"Fixed", "Hourly", "Hourly Not to Exceed", "Marketing", "Overhead", "Percentage", "Recurring", "Recurring With Cap", "Recurring + Expense"}
            Me.cmbContType.DataSource = ContType
            Dim ProjStat() As String = {"Active", "Archived", "Completed", "Hold", "Inactive", "Main", "Canceled"}
            Me.cmbProjStatus.DataSource = ProjStat


            'Set SQL connection of the command

            objProjSelCmd.Connection = cnGlobal
            ' Both the select and update commands use the same global connection; this method does
            ' not open it.
            objProjUpdCmd.Connection = cnGlobal


            'To Toggle the Filter Buttons image
            mdlGProc.gp_ToggleFilterButton(cmdDrpDwnShow, "U")
            fp_DisplayCustomLabels()
            ' Reading frmProject.DefInstance creates the project form if none exists, so that form
            ' is constructed as a side effect of opening this one.
            With frmProject.DefInstance
                ' Copying the limits keeps this form from accepting longer text than the project
                ' form allows for the same fields.
                txtName.MaxLength = .txtName.MaxLength
                txtOther1.MaxLength = .txtOther1.MaxLength
                txtOther2.MaxLength = .txtOther1.MaxLength
                txtContAmt.MaxLength = .mskContractAmt.MaxLength
            End With

            'need to disable event to make fields enable to false
            chkRecrrAmt.Enabled = False
            txtRecrAmt.Enabled = False
            chkRecrrFreq.Enabled = False
            cmbRecrFreq.Enabled = False
            txtDrpDwn.Focus()
        Catch ex As Exception
            ' Arguments are passed exactly as in the other handlers of this form, so all errors
            ' here are reported the same way.
            gp_ExceptionHandler(ex, False, True)
        End Try


    End Sub

    ''' <summary>
    ''' The contract type list has one column, so its width is set to the combo's own width and the
    ''' header row is hidden.
    ''' </summary>
    Private Sub cmbContType_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContType.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbContType_InitializeLayout	: To Set Display Layout properties of cmbContType
        '----------------------------------------------------------------------------
        Try

            ' ScrollToLastItem lets the list scroll until the last entry is at the bottom of the
            ' dropdown.
            With eventArgs.Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .ColHeadersVisible = False
                    .Columns(0).Width = cmbContType.Width
                End With
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same single-column layout as the contract type combo, applied to the status list.
    ''' </summary>
    Private Sub cmbProjStatus_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjStatus.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbProjStatus_InitializeLayout	: To Set Display Layout properties of cmbProjStatus
        '----------------------------------------------------------------------------
        Try

            With eventArgs.Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .ColHeadersVisible = False
                    .Columns(0).Width = cmbProjStatus.Width
                End With
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are looked up by name, so the bound data must contain FSID and FSName; a missing
    ''' column throws, and the error goes to gp_ExceptionHandler.
    ''' </summary>
    Private Sub cmbFeeSchd_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFeeSchd.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbFeeSchd_InitializeLayout	: To Set Display Layout properties of cmbFeeSchd
        '----------------------------------------------------------------------------
        Try

            With eventArgs.Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .Columns("FSID").Header.Caption = "ID"
                    ' The ID column takes the full combo width, and the name column adds a further
                    ' 150, so the open dropdown is wider than the closed combo.
                    .Columns("FSID").Width = cmbFeeSchd.Width
                    .Columns("FSName").Header.Caption = "Name"
                    .Columns("FSName").Width = 150
                End With
            End With
            ' Shared grid styling is applied after the captions and widths are set.
            gp_SetGridlayout(eventArgs, False)
            gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as the fee schedule combo, but keyed on the FSExpID column.
    ''' </summary>
    Private Sub cmbExpFeeSchd_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbExpFeeSchd.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbExpFeeSchd_InitializeLayout	: To Set Display Layout properties of cmbExpFeeSchd
        '----------------------------------------------------------------------------
        Try

            With eventArgs.Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .Columns("FSExpID").Header.Caption = "ID"
                    .Columns("FSExpID").Width = cmbExpFeeSchd.Width
                    .Columns("FSName").Header.Caption = "Name"
                    .Columns("FSName").Width = 150
                End With
            End With
            gp_SetGridlayout(eventArgs, False)
            gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Budget rows show ID, description and FSID; all three columns must exist in the bound data.
    ''' </summary>
    Private Sub cmbBudget_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbBudget.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbBudget_InitializeLayout	: To Set Display Layout properties of cmbBudget
        '----------------------------------------------------------------------------
        Try

            With eventArgs.Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .Columns("BudgetID").Header.Caption = "ID"
                    .Columns("BudgetID").Width = cmbBudget.Width
                    .Columns("BudgetGroupDesc").Header.Caption = "Description"
                    .Columns("BudgetGroupDesc").Width = 150
                    .Columns("FSID").Header.Caption = "FSID"
                    .Columns("FSID").Width = 75
                End With
            End With
            gp_SetGridlayout(eventArgs, False)
            gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Client columns get fixed widths rather than the combo's width; the third colour-scheme
    ''' argument below is True here, unlike the other combos.
    ''' </summary>
    Private Sub cmbClientID_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClientID.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbClientID_InitializeLayout	: To Set Display Layout properties of cmbClientID
        '----------------------------------------------------------------------------
        Try

            With eventArgs.Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .Columns("ClientID").Header.Caption = "ID"
                    .Columns("ClientID").Width = 130
                    .Columns("ClientLName").Header.Caption = "Last Name"
                    .Columns("ClientLName").Width = 150
                    .Columns("ClientFName").Header.Caption = "First Name"
                    .Columns("ClientFName").Width = 150
                    .Columns("ClientCompany").Header.Caption = "Company"
                    .Columns("ClientCompany").Width = 100
                End With
            End With
            gp_SetGridlayout(eventArgs, False)
            gp_SetColorScheme(eventSender, False, True, True, True, 10, 0)
            ' The column count from the combo's first band is narrowed to Short and passed with
            ' the key "frmproject" to apply stored dropdown preferences.
            gp_GetPreferencesDropDowns2("frmproject", Me.cmbClientID, CType(CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).DisplayLayout.Bands(0).Columns.Count, Short), False, False)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Employee columns are fixed-width; MI is kept narrow at 40.
    ''' </summary>
    Private Sub cmbEmpID_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpID.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbEmpID_InitializeLayout	: To Set Display Layout properties of cmbEmpID
        '----------------------------------------------------------------------------
        Try

            With eventArgs.Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .Columns("EmployeeID").Header.Caption = "ID"
                    .Columns("EmployeeID").Width = 130
                    .Columns("EmpLName").Header.Caption = "Last Name"
                    .Columns("EmpLName").Width = 150
                    .Columns("EmpFName").Header.Caption = "First Name"
                    .Columns("EmpFName").Width = 150
                    .Columns("EmpMI").Header.Caption = "MI"
                    .Columns("EmpMI").Width = 40
                End With
            End With
            gp_SetGridlayout(eventArgs, False)
            gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the project grid; the button's Tag records the state, "&lt;" when hidden and "&gt;"
    ''' when shown, and the matching "U" or "D" image is set.
    ''' </summary>
    Private Sub cmdDrpDwnShow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrpDwnShow.Click
        '----------------------------------------------------------------------------
        ' cmdDrpDwnShow_Click: To show or hide the project drop down.
        '----------------------------------------------------------------------------
        If grdProjDrpDown.Visible Then
            grdProjDrpDown.Visible = False
            Me.cmdDrpDwnShow.Tag = "<"
            'To Toggle the image ">" & "<" on the button.


            gp_ToggleFilterButton(cmdDrpDwnShow, "U")

        Else
            grdProjDrpDown.Visible = True
            ' BringToFront keeps the grid above neighbouring controls while it is open.
            grdProjDrpDown.BringToFront()
            Me.cmdDrpDwnShow.Tag = ">"
            'To Toggle the image ">" on the button.
            gp_ToggleFilterButton(cmdDrpDwnShow, "D")

        End If
    End Sub

    ''' <summary>
    ''' Filters keys typed into the project textbox.
    ''' </summary>
    Private Sub txtDrpDwn_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDrpDwn.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Rejects the single quote (39), double quote (34) and colon (58) codes plus ^ % & ; [ ];
        ' for example typing ' gives 39, which becomes 0, and the key is then swallowed.
        If KeyAscii = 39 Or KeyAscii = 34 Or KeyAscii = 58 Or eventArgs.KeyChar = "^" Or eventArgs.KeyChar = "%" Or eventArgs.KeyChar = "&" Or eventArgs.KeyChar = ";" Or eventArgs.KeyChar = "[" Or eventArgs.KeyChar = "]" Then
            KeyAscii = 0
        End If

        ' Marking the event handled stops the rejected character from reaching the textbox.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the button, the textbox and the grid, so moving focus among these three keeps the
    ''' grid open; it closes only when focus lands on some other control.
    ''' </summary>
    Private Sub cmdDrpDwnShow_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdDrpDwnShow.Leave, txtDrpDwn.Leave, grdProjDrpDown.Leave
        ' With no active control there is nothing to compare, so the grid is left as it is.
        If Me.ActiveControl Is Nothing Then Exit Sub
        If Me.ActiveControl.Name = "txtDrpDwn" Or Me.ActiveControl.Name = "grdProjDrpDown" Or Me.ActiveControl.Name = "cmdDrpDwnShow" Then Exit Sub
        If grdProjDrpDown.Visible Then
            grdProjDrpDown.Visible = False
            Me.cmdDrpDwnShow.Tag = "<"
            'To Toggle the image ">" & "<" on the button.
            gp_ToggleFilterButton(cmdDrpDwnShow, "U")
        End If
    End Sub

    ''' <summary>
    ''' Caption and width settings run before shared styling; this handler has no Try, so a missing
    ''' ProjectID or ProjectName column raises an error from here.
    ''' </summary>
    Private Sub grdProjDrpDown_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdProjDrpDown.InitializeLayout

        With eventArgs.Layout.Bands(0)
            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectName").Header.Caption = "Name"
            .Columns("ProjectName").Width = 180
        End With
        gp_SetGridlayout(eventArgs, False)
        'Added to apply color to column header
        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' The four numbers are limits handed to gp_DropDownResize for the grid's corner-drag resizing.
    ''' </summary>
    Private Sub grdProjDrpDown_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles grdProjDrpDown.MouseMove

        '-----------------------------------------------------------------------
        ' mouse move event of ultccGrid which check if mouse pointer if on
        ' corner then change the cursor to NW resize cursor.
        ' On drag mouse it change the height and width of ultccGrid.
        '-----------------------------------------------------------------------
        gp_DropDownResize(grdProjDrpDown, eventArgs, 474, 366, 286, 120)

    End Sub

    ''' <summary>
    ''' Shared by both MST and MET; a blank box becomes "0" first, so FormatNumber always gets text,
    ''' e.g. "" becomes "0" and then "0.00" when DecimalPlaces is 2.
    ''' </summary>
    Private Sub txtMST_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMST.Leave, txtMET.Leave

        If CType(eventSender, TextBox).Text.Trim() = "" Then CType(eventSender, TextBox).Text = "0"

        ' Setting the text here fires TextChanged, so leaving a blank MST or MET box checks its
        ' checkbox.
        CType(eventSender, TextBox).Text = FormatNumber(CType(eventSender, TextBox).Text, DecimalPlaces)

    End Sub

    ''' <summary>
    ''' Unlike MST and MET, a blank recurring amount stays blank, so its checkbox stays unchecked
    ''' after Leave.
    ''' </summary>
    Private Sub txtRecrAmt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecrAmt.Leave
        If txtRecrAmt.Text.Trim() = "" Then Exit Sub

        txtRecrAmt.Text = FormatCurrency(txtRecrAmt.Text, DecimalPlaces)


    End Sub

    ''' <summary>
    ''' One handler covers all four numeric boxes; the key is dropped only if gp_DoNumKeyPress sets
    ''' its argument to 0, since KeyAscii is otherwise unchanged.
    ''' </summary>
    Private Sub txtMST_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtContAmt.KeyPress, txtMST.KeyPress, txtMET.KeyPress, txtRecrAmt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        gp_DoNumKeyPress(eventSender, KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Releases the form's project adapter and dataset when the form starts closing.
    ''' </summary>
    Private Sub frmProjectChg_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        f_daProject.Dispose()
        f_dsProject.Dispose()

    End Sub

    ''' <summary>
    ''' Percent complete uses the same numeric key filter; the limit of 100 is enforced on Leave.
    ''' </summary>
    Private Sub txtPerComp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPerComp.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        gp_DoNumKeyPress(eventSender, KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Does its work only when the grid becomes hidden, then writes a summary of the grid's
    ''' selection into the project textbox.
    ''' </summary>
    Private Sub grdProjDrpDown_VisibleChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles grdProjDrpDown.VisibleChanged
        'Replace the Text in txtDrpDwn with Selected records count
        On Error Resume Next 'Row count is coming zero when filtered.
        ' Showing the grid leaves the textbox untouched.
        If grdProjDrpDown.Visible = True Then Exit Sub
        ' The flag is True only while the summary text is written and is reset afterwards, so code
        ' that checks it can tell this change came from here and not from typing.
        fb_SkipValidation = True
        ' For example, 3 selected rows give "3 Items Selected", one row gives that row's first
        ' cell text, and none gives an empty box.
        If grdProjDrpDown.Selected.Rows.Count > 1 Then
            txtDrpDwn.Text = CStr(grdProjDrpDown.Selected.Rows.Count) & " Items Selected"
        Else
            If grdProjDrpDown.Selected.Rows.Count = 1 Then
                txtDrpDwn.Text = grdProjDrpDown.Selected.Rows(0).Cells(0).Text
            Else
                txtDrpDwn.Text = ""
            End If
        End If
        fb_SkipValidation = False
        ' Errors ignored by On Error Resume Next are cleared so none is left pending when the
        ' handler returns.
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Each time the form is entered, the grid is hidden and the button is reset to its closed
    ''' state.
    ''' </summary>
    Private Sub frmProjectChg_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Enter
        grdProjDrpDown.Visible = False
        cmdDrpDwnShow.Tag = "<"
        gp_ToggleFilterButton(cmdDrpDwnShow, "U")
    End Sub

    ''' <summary>
    ''' A click on the form itself closes an open grid; a closed grid is left alone.
    ''' </summary>
    Private Sub frmProjectChg_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Click
        If grdProjDrpDown.Visible = True Then
            grdProjDrpDown.Visible = False
            cmdDrpDwnShow.Tag = "<"
            gp_ToggleFilterButton(cmdDrpDwnShow, "U")
        End If
    End Sub

    ''' <summary>
    ''' The checkbox follows the combo text: empty unchecks it and any other text, even spaces,
    ''' checks it, so typing in a field also marks it for change.
    ''' </summary>
    Private Sub cmbContType_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbContType.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbContType.Text = "" Then
            chkConType.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkConType.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the contract type: the status checkbox follows whether the combo text is empty.
    ''' </summary>
    Private Sub cmbProjStatus_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProjStatus.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbProjStatus.Text = "" Then
            chkProjStatus.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkProjStatus.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Fee schedule checkbox follows the combo text in the same way.
    ''' </summary>
    Private Sub cmbFeeSchd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFeeSchd.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbFeeSchd.Text = "" Then
            chkFeeSchd.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkFeeSchd.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Expense fee schedule checkbox follows its combo text in the same way.
    ''' </summary>
    Private Sub cmbExpFeeSchd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExpFeeSchd.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbExpFeeSchd.Text = "" Then
            chkExpFeeSchd.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkExpFeeSchd.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Budget checkbox follows its combo text.
    ''' </summary>
    Private Sub cmbBudget_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBudget.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbBudget.Text = "" Then
            chkBudID.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkBudID.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' The project manager checkbox follows the employee combo text.
    ''' </summary>
    Private Sub cmbEmpID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmpID.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbEmpID.Text = "" Then
            chkProjMang.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkProjMang.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Client checkbox follows its combo text.
    ''' </summary>
    Private Sub cmbClientID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbClientID.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbClientID.Text = "" Then
            chkClientId.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkClientId.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub


    ''' <summary>
    ''' Frequency checkbox follows its combo text even while the combo is disabled, since setting
    ''' text still raises TextChanged.
    ''' </summary>
    Private Sub cmbRecrFreq_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRecrFreq.TextChanged
        'This will set the Check state to alter the Checkbox
        If cmbRecrFreq.Text = "" Then
            chkRecrrFreq.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkRecrrFreq.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Because the Leave handler turns a blank box into "0", chkMST becomes checked after focus
    ''' leaves, even if nothing was typed.
    ''' </summary>
    Private Sub txtMST_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMST.TextChanged
        If txtMST.Text = "" Then
            chkMST.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkMST.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same as MST: a blank MET box left by the user becomes "0" and checks chkMET.
    ''' </summary>
    Private Sub txtMET_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMET.TextChanged
        If txtMET.Text = "" Then
            chkMET.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkMET.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' The recurring amount stays blank on Leave, so here only real input checks the box.
    ''' </summary>
    Private Sub txtRecrAmt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecrAmt.TextChanged
        If txtRecrAmt.Text = "" Then
            chkRecrrAmt.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkRecrrAmt.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Clearing the text on an over-100 value in txtPerComp_Leave also unchecks this box.
    ''' </summary>
    Private Sub txtPerComp_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPerComp.TextChanged
        If txtPerComp.Text = "" Then
            chkExstPerComp.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkExstPerComp.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' First custom field checkbox follows its text.
    ''' </summary>
    Private Sub txtOther1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOther1.TextChanged
        If txtOther1.Text = "" Then
            chkOther1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkOther1.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Second custom field checkbox follows its text.
    ''' </summary>
    Private Sub txtOther2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOther2.TextChanged
        If txtOther2.Text = "" Then
            chkOther2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkOther2.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Contract amount checkbox follows its text.
    ''' </summary>
    Private Sub txtContAmt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContAmt.TextChanged
        If txtContAmt.Text = "" Then
            chkContAmt.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkContAmt.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the dropdown closes, so the recurring controls change state only after a
    ''' choice is made from the list, not on typed text.
    ''' </summary>
    Private Sub cmbContType_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbContType.AfterCloseUp
        Try

            Select Case cmbContType.Text
                ' Only these three labels, which match entries in the list built in
                ' subInitializeForm, enable the recurring controls.
                Case "Recurring", "Recurring With Cap", _
                "Recurring + Expense"
                    chkRecrrAmt.Enabled = True
                    txtRecrAmt.Enabled = True
                    chkRecrrFreq.Enabled = True
                    cmbRecrFreq.Enabled = True

                ' Any other type, including empty text, disables the controls; their text and
                ' checkbox states are not cleared.
                Case Else
                    chkRecrrAmt.Enabled = False
                    txtRecrAmt.Enabled = False
                    chkRecrrFreq.Enabled = False
                    cmbRecrFreq.Enabled = False
            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same single-column layout as the other fixed lists, but without a Try, so errors here are
    ''' not passed to gp_ExceptionHandler.
    ''' </summary>
    Private Sub cmbRecrFreq_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbRecrFreq.InitializeLayout
        '----------------------------------------------------------------------------
        ' cmbRecrFreq_InitializeLayout	: To Set Display Layout properties of cmbRecrFreq
        '----------------------------------------------------------------------------

        With eventArgs.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .ColHeadersVisible = False
                .Columns(0).Width = cmbRecrFreq.Width
            End With
        End With

    End Sub

    Private Sub txtPerComp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPerComp.Leave
        ' Val reads the leading number, so "150" gives 150 and is rejected; text with no leading
        ' number gives 0 and goes on to be formatted.
        If Val(txtPerComp.Text) > 100 Then
            ' The message uses the first project custom label as the field name.
            MessageBox.Show("Cannot have " & gs_Project_CusLabels(0) & " % completion more than 100 ", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Clearing the box unchecks its checkbox through TextChanged, and focus is pulled back
            ' for re-entry.
            txtPerComp.Text = ""
            txtPerComp.Focus()

        Else
            ' If the text is not numeric, FormatNumber throws, the empty Catch ignores it, and the
            ' text is left as typed.
            Try

                txtPerComp.Text = FormatNumber(txtPerComp.Text, DecimalPlaces)

            Catch ex As Exception

            End Try

        End If

    End Sub

End Class
