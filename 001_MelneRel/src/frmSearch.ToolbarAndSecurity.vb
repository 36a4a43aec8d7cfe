' Handles the search form's toolbar commands, the field radio buttons and combo, the Enter key,
' and sets the form's permission flags. Toolbar keys either call the form's cmd*_Click handlers or
' change gridDetails layout and filtering directly. The field combo saves its text on Enter so
' that Validating can put it back if the user leaves it blank while one field is chosen.
' fp_CheckSecurity reads the shared gi_SearchSec, gi_MainSec and gi_ClientSec arrays and sets the
' fb_Allow* fields. When access is denied it shows a message and throws CustomException, so the
' caller has to catch that exception to stop using the form.
Imports C1.Win.C1Spell
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

	'Security

#Region " Toolbar Event Region"
  ''' <summary>
  ''' Dispatches on the tool's Key string. A key with no matching Case does nothing, so a new
  ''' toolbar tool needs its own Case here.
  ''' </summary>
  Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles TB.ToolClick
      Select Case e.Tool.Key
        Case "kHelp"
          cmdHelp_Click()
        Case "kPrint"
          cmdPrint_Click()
        Case "kLoad"
          cmdLoad_Click()
        Case "kClear"
          cmdClear_Click()
        Case "kNewSearch"
          cmdNewSearch_Click()
        Case "kClose"
          cmdClose_Click()
        Case "kFind"
          cmdFind_Click()
        Case "kAutoFit"

          Dim lb_Checked As Boolean
          ' kAutoFit is a state button, and its Checked value after the click picks the fit mode.
          ' For example, a checked button gives ResizeAllColumns so the columns fill the grid
          ' width, and an unchecked one turns auto-fit off.
          lb_Checked = CType(e.Tool, StateButtonTool).Checked
          If lb_Checked Then
            gridDetails.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
          Else
            gridDetails.DisplayLayout.AutoFitStyle = AutoFitStyle.None
          End If

        Case "kBestFit"
          CustomizeGridControl.PerformBestFit(gridDetails, True)
        Case "kFilterBySelection"
          ' Any exception raised while toggling the filter is caught and dropped, leaving the
          ' button in whatever state it had reached at that point.
          Try
            If (CType(e.Tool, StateButtonTool).Checked) Then
              ' If filtering by the current selection returns False, the button is unchecked again
              ' so its state matches a grid with no filter applied.
              If (mdlGProc.gp_FilterBySelection(gridDetails, True) = False) Then
                CType(e.Tool, StateButtonTool).Checked = False
              End If
            Else
              Call mdlGProc.gp_FilterBySelection(gridDetails, False)
            End If
          Catch ex As Exception
          End Try
      End Select
  End Sub

#End Region

#Region " Field (OptOne) Radio Buttons Click Events "
  ''' <summary>
  ''' Both radio buttons share this handler. Choosing one field selects the combo's first row as a
  ''' default. Choosing all fields clears the selection and the text.
  ''' </summary>
  Private Sub optOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOne.Click, optAll.Click
    If optOne.Checked Then
      cmbField.Rows(0).Selected = True
    Else
      cmbField.SelectedRow = Nothing
      cmbField.Text = ""
    End If
  End Sub
#End Region

#Region " Field Combo "
  Private Sub cmbField_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmbField.Validating
    ' In one-field mode, a combo the user has blanked gets back the text saved on Enter, so the
    ' combo is not left empty in that mode.
    If optOne.Checked And (cmbField.Text.Trim = "") Then cmbField.Text = f_FieldSelected
  End Sub
  Private Sub cmbField_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField.Enter
    ' Saves the trimmed text on entry so cmbField_Validating can restore it.
    f_FieldSelected = cmbField.Text.Trim
  End Sub
  Private Sub cmbField_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField.InitializeLayout
    e.Layout.ScrollBounds = ScrollBounds.ScrollToLastItem
    ' The column count passed to the preference loader comes from band 0 of the combo sending this
    ' event.
    mdlGProc.gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    'SET THE COLUMN WIDTHS AND COLUMN'S SORT ORDER COMPARER
    'GET THE WIDTHS FROM THE USER PREFERENCES CLASS
        gp_GetPreferencesDropDowns2(Me.Name, cmbField, CShort(CType(sender, UltraCombo).DisplayLayout.Bands(0).Columns.Count), False, False)
  End Sub
#End Region

#Region " Form KeyPress "
  Private Sub frmSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    Select Case e.KeyChar
      Case ChrW(Keys.Enter)
        ' Enter runs a search only while the Find tool is enabled, so the key follows the same
        ' rule as the toolbar button.
        If TB.Tools("kFind").SharedProps.Enabled Then cmdFind_Click()
    End Select
  End Sub

#End Region

    Private Sub fp_CheckSecurity()

        ' The user ID is upper-cased and trimmed before the comparison, so any casing of
        ' SUPERVISOR matches. A supervisor, or any user when security is off, gets all 14
        ' gi_SearchSec slots (0 through 13) set to 1 and every flag set to True.
        If Trim(gs_UserID.ToUpper) = "SUPERVISOR" Or gb_SecurityOn = False Then

            'All Access
            gi_SearchSec(0) = 1
            gi_SearchSec(1) = 1
            gi_SearchSec(2) = 1
            gi_SearchSec(3) = 1
            gi_SearchSec(4) = 1
            gi_SearchSec(5) = 1
            gi_SearchSec(6) = 1
            gi_SearchSec(7) = 1
            gi_SearchSec(8) = 1
            gi_SearchSec(9) = 1
            gi_SearchSec(10) = 1
            gi_SearchSec(11) = 1
            gi_SearchSec(12) = 1
            gi_SearchSec(13) = 1

            fb_AllowRead = True
            fb_AllowActivity = True
            fb_AllowBudget = True
            fb_AllowClient = True
            fb_AllowClientContact = True
            fb_AllowEmployee = True
            fb_AllowExpense = True
            fb_AllowExpenseLog = True
            fb_AllowFeeSchedule = True
            fb_AllowPayment = True
            fb_AllowProject = True
            fb_AllowTimeEntry = True
            fb_AllowTransaction = True
            fb_AllowEstimate = True


        Else 'Not SuperVisor
            ' A zero in slot 27 of gi_MainSec denies the whole screen before any search-level slot
            ' is checked.
            If gi_MainSec(27) = 0 Then
                System.Windows.Forms.MessageBox.Show("You do not have permission to Search screen", "Security Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Throw New CustomException
            Else
                If gi_SearchSec(0) = 0 Then
                    System.Windows.Forms.MessageBox.Show("You do not have permission to Search screen", "Security Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Throw New CustomException
                Else
                    ' gi_SearchSec(0) must be non-zero for read access. Slots 1 through 13 each
                    ' map to one flag below, where 0 denies and any other value allows. Client
                    ' contact needs both gi_SearchSec(4) and gi_ClientSec(8) to be non-zero, so
                    ' gi_SearchSec(4)=1 with gi_ClientSec(8)=0 still denies it.
                    fb_AllowRead = True
                    'Check Activity
                    If gi_SearchSec(1) = 0 Then : fb_AllowActivity = False : Else : fb_AllowActivity = True : End If
                    'Check Budget
                    If gi_SearchSec(2) = 0 Then : fb_AllowBudget = False : Else : fb_AllowBudget = True : End If
                    'Check Client
                    If gi_SearchSec(3) = 0 Then : fb_AllowClient = False : Else : fb_AllowClient = True : End If
                    'Check Client Contact
                    If gi_SearchSec(4) = 0 Or gi_ClientSec(8) = 0 Then : fb_AllowClientContact = False : Else : fb_AllowClientContact = True : End If
                    'Check Employee
                    If gi_SearchSec(5) = 0 Then : fb_AllowEmployee = False : Else : fb_AllowEmployee = True : End If
                    'Check Expense
                    If gi_SearchSec(6) = 0 Then : fb_AllowExpense = False : Else : fb_AllowExpense = True : End If
                    'Check ExpenseLog
                    If gi_SearchSec(7) = 0 Then : fb_AllowExpenseLog = False : Else : fb_AllowExpenseLog = True : End If
                    'Check FeeSchedule
                    If gi_SearchSec(8) = 0 Then : fb_AllowFeeSchedule = False : Else : fb_AllowFeeSchedule = True : End If
                    'Check Payment
                    If gi_SearchSec(9) = 0 Then : fb_AllowPayment = False : Else : fb_AllowPayment = True : End If
                    'Check Project
                    If gi_SearchSec(10) = 0 Then : fb_AllowProject = False : Else : fb_AllowProject = True : End If
                    'Check timeentry
                    If gi_SearchSec(11) = 0 Then : fb_AllowTimeEntry = False : Else : fb_AllowTimeEntry = True : End If
                    'Check Transaction
                    If gi_SearchSec(12) = 0 Then : fb_AllowTransaction = False : Else : fb_AllowTransaction = True : End If
                    'Check Estimate
                    If gi_SearchSec(13) = 0 Then : fb_AllowEstimate = False : Else : fb_AllowEstimate = True : End If
                End If
            End If
        End If

    End Sub
End Class
