' Restores the Billing Review filter controls from values saved per form in the registry, applies
' the permission flags in gi_BillReviewSec to the grid and to the TB and tbrBR toolbars, and
' routes tbrBR tool clicks to the form's command handlers. Both fp_GetLastUserInfo and
' fp_SetBRSecurity read flag 4 and treat zero as "view by manager only". fp_SetBRSecurity can warn
' the user and throw CustomException, so its caller must be ready to stop there. The draft-invoice
' command reuses the process handler and tells it apart only through the shared fb_DraftInvoice
' field.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Timer = System.Windows.Forms.Timer
Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form
	
#Region "*** DECLARATIONS ***"
#End Region
	
#Region "*** PROCEDURES - FORM ***"
	''' <summary>
	''' Each key is read under this form's Name. Appending "" turns a Nothing result into an empty
	''' string, so a missing value leaves the control's current text unchanged instead of clearing
	''' it.
	''' </summary>
	Private Sub fp_GetLastUserInfo()
		
		Dim ls_LastUserInput As String
		Dim ls_KeyName As String
		ls_LastUserInput = ""
		'   Get the last screen input of the user for this screen and fill the ctrls.
		
		If gi_BillReviewSec(4) <> 0 Then
			' A saved view-by choice is restored only when flag 4 is nonzero. Otherwise the combo
			' is forced to the custom project label plus " Manager", the same text
			' fp_SetBRSecurity sets.
			ls_KeyName = "CMBVIEWBY"
			ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
			If ls_LastUserInput <> "" Then
				cmbViewBy.Text = ls_LastUserInput
			End If
			
		Else
			cmbViewBy.Text = gs_Project_CusLabels(0) & " Manager"
		End If
		
		ls_KeyName = "CMBCLIENT"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cmbClient.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CMBCLIENT2"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cmbClient2.Text = ls_LastUserInput
		End If
		
		' Employee combos are restored only when enabled. A disabled combo keeps whatever text
		' other code gave it, such as the user ID set by fp_SetBRSecurity.
		If cmbEmp.Enabled Then
			ls_KeyName = "CMBEMP"
			ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
			If ls_LastUserInput <> "" Then
				cmbEmp.Text = ls_LastUserInput
			End If
		End If
		
		If cmbEmp2.Enabled Then
			ls_KeyName = "CMBEMP2"
			ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
			If ls_LastUserInput <> "" Then
				cmbEmp2.Text = ls_LastUserInput
			End If
		End If
		
		ls_KeyName = "CMBPROJECT"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cmbProject.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CMBPROJECT2"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cmbProject2.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "DATEFROM"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			' The stored string is assigned straight to the date control's Value, so a saved value
			' must be in a form that control accepts.
			dateFrom.Value = ls_LastUserInput
		End If
		
		ls_KeyName = "DATETO"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			dateTo.Value = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOEG"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboEG.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOEG2"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboEG2.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOPG"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboPG.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOPG2"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboPG2.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOCG"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboCG.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOCG2"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboCG2.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOCLIENTMGR"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboClientMgr.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOCLIENTMGR2"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboClientMgr2.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOCONTRACT_TYPE"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboContractType.Text = ls_LastUserInput
		End If
		
		ls_KeyName = "CBOCONTRACT_TYPE2"
		ls_LastUserInput = CStr(GetRegistrySettings.gf_RegistryRetrieveItem(Name, ls_KeyName) & "")
		If ls_LastUserInput <> "" Then
			cboContractType2.Text = ls_LastUserInput
		End If
		
		' The project/employee toggle is skipped while the form is still loading and runs only
		' when this is called afterwards.
		If Not (blnIsLoading) Then fp_ProjEmpToggle()
		
	End Sub
	
	''' <summary>
	''' The Finally block resets the cursor on both the normal and the error path, because Exit Sub
	''' inside Try still runs Finally.
	''' </summary>
	Private Sub cmdClose_Click()
		
		Try
			Me.Close()
			
			Exit Sub
			
		Catch ex As Exception
			
			gp_ExceptionHandler(ex, False, True)
			
			Exit Sub
			
		Finally
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
		
	End Sub
	
	''' <summary>
	''' Opens the project list panel over the form and fills its combo first. TB and its refresh
	''' tool are disabled while the panel is shown, and nothing here turns them back on.
	''' </summary>
	Private Sub cmdAdd_Click()
		
		gp_cnGlobal(True)
		
		subFillCombos(False, "PROJECTLIST")
		
		With pnlProjectList
			.Visible = True
			.BringToFront()
		End With 
		With  TB
			.Tools("kRefresh").SharedProps.Enabled = False
			.Enabled = False
		End With
		
	End Sub
	''' <summary>
	''' Returns at once when security is off or the user ID is SUPERVISOR in any letter case, so
	''' tool and grid states stay as they were. Apart from flags 0, 4 and 12, each flag enables its
	''' tools only when it equals exactly 1; any other value disables them.
	''' </summary>
	Private Sub fp_SetBRSecurity()
		
		If (Not gb_SecurityOn Or (gs_UserID.ToUpper = "SUPERVISOR")) Then
			Exit Sub
		End If
		
		If gi_BillReviewSec(0) = 0 Then
			
			MessageBox.Show("You need a higher level of permissions to access Billing Review screen.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			_NoRecords = True
			
			' _NoRecords is set before the throw, so a caller that catches CustomException can
			' tell that access was refused.
			Throw New CustomException()
		End If
		
		' Flag 1 turns grid editing and the kChange and kWUD tools on or off together, so an
		' editable grid always comes with those tools.
		With gridBR.DisplayLayout.Override
			'Change/? (ReadOnly)
			If gi_BillReviewSec(1) = 1 Then 
				.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
				TB.Tools("kChange").SharedProps.Enabled = True
				TB.Tools("kWUD").SharedProps.Enabled = True
			Else
				.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
				TB.Tools("kChange").SharedProps.Enabled = False
				TB.Tools("kWUD").SharedProps.Enabled = False
			End If
		End With
		
		'Bill Selection
		If gi_BillReviewSec(2) = 1 Then 
			' Flag 2 covers bill selection and processing in both toolbars, because Bill Selected
			' and Process share this one permission.
			With TB
				.Tools("kBillSel").SharedProps.Enabled = True
				.Tools("kProcess").SharedProps.Enabled = True
				tbrBR.Tools("Process").SharedProps.Enabled = True
				tbrBR.Tools("Bill Selected").SharedProps.Enabled = True
			End With
		Else
			With TB
				.Tools("kBillSel").SharedProps.Enabled = False
				.Tools("kProcess").SharedProps.Enabled = False
				tbrBR.Tools("Process").SharedProps.Enabled = False
				tbrBR.Tools("Bill Selected").SharedProps.Enabled = False
			End With
		End If
		
		'Time Detail
		If gi_BillReviewSec(3) = 1 Then 
			TB.Tools("kTime").SharedProps.Enabled = True
			tbrBR.Tools("Time Detail").SharedProps.Enabled = True
		Else
			TB.Tools("kTime").SharedProps.Enabled = False
			tbrBR.Tools("Time Detail").SharedProps.Enabled = False
		End If
		
		'  ViewBy
		If gi_BillReviewSec(4) = 0 Then
			' With flag 4 at zero, the view is locked to manager and both employee combos are set
			' to the current user ID and shown, so the review is limited to that user.
			cmbViewBy.Text = gs_Project_CusLabels(0) & " Manager"
			cmbViewBy.Enabled = False
			cmbEmp.Text = gs_UserID
			cmbEmp2.Text = gs_UserID
			cmbEmp.Visible = True
			cmbEmp2.Visible = True
		Else
			cmbViewBy.Enabled = True
		End If
		'Expense Detail
		If gi_BillReviewSec(5) = 1 Then 
			TB.Tools("kExp").SharedProps.Enabled = True
			tbrBR.Tools("Expense Detail").SharedProps.Enabled = True
		Else
			TB.Tools("kExp").SharedProps.Enabled = False
			tbrBR.Tools("Expense Detail").SharedProps.Enabled = False
		End If
		'Memo
		If gi_BillReviewSec(6) = 1 Then 
			TB.Tools("kMemo").SharedProps.Enabled = True
			tbrBR.Tools("Memo").SharedProps.Enabled = True
		Else
			TB.Tools("kMemo").SharedProps.Enabled = False
			tbrBR.Tools("Memo").SharedProps.Enabled = False
		End If
		'Print/Prc Invoice
		If gi_BillReviewSec(7) = 1 Then 
			TB.Tools("kPrintPre").SharedProps.Enabled = True
			tbrBR.Tools("Print/Prc").SharedProps.Enabled = True
		Else
			TB.Tools("kPrintPre").SharedProps.Enabled = False
			tbrBR.Tools("Print/Prc").SharedProps.Enabled = False
		End If
		'PreviewPrint
		If gi_BillReviewSec(8) = 1 Then 
			TB.Tools("kPrint").SharedProps.Enabled = True
			tbrBR.Tools("Print").SharedProps.Enabled = True
		Else
			TB.Tools("kPrint").SharedProps.Enabled = False
			tbrBR.Tools("Print").SharedProps.Enabled = False
		End If
		'DraftInvoice
		If gi_BillReviewSec(11) = 1 Then 
			TB.Tools("kDraft").SharedProps.Enabled = True
			tbrBR.Tools("Draft Inv").SharedProps.Enabled = True
		Else
			TB.Tools("kDraft").SharedProps.Enabled = False
			tbrBR.Tools("Draft Inv").SharedProps.Enabled = False
		End If
		' Example: with 3 paid users, fb_SkipEmployeeControl is True whatever flag 12 holds. With
		' 5 or more users, flag 12 at 0 gives False and any other value gives True.
		If gvi_NumOfPaidUsers < 5 Then
			fb_SkipEmployeeControl = True
		Else
			If gi_BillReviewSec(12) = 0 Then
				fb_SkipEmployeeControl = False
			Else
				fb_SkipEmployeeControl = True
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' fb_DraftInvoice is raised only for the length of the cmdProcess_Click call, so that handler
	''' can run in draft mode and later calls run normally.
	''' </summary>
	Private Sub cmdDrfInv_Click()
        fb_DraftInvoice = True
		cmdProcess_Click()
		fb_DraftInvoice = False
		
	End Sub
#End Region
#Region "*** PROCEDURES - TOOLBAR ***"

    ''' <summary>
    ''' Each tbrBR key goes to the same handler its button counterpart uses, so the permission
    ''' states set in fp_SetBRSecurity also govern these commands.
    ''' </summary>
    Private Sub tbrBR_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrBR.ToolClick

        Try

            ' Tool keys must match the keys set in the tbrBR designer exactly. A key with no Case
            ' does nothing, and the outer Catch reports every exception from these commands.
            Select Case e.Tool.Key
                Case "Add"
                    cmdAdd_Click()

                Case "Expense Detail"
                    cmdED_Click()

                Case "Refresh"
                    cmdBegin_Click()

                Case "Print"
                    cmdPreview_Click()

                Case "Select All"
                    cmdSelectAll_Click()

                Case "Time Detail"
                    cmdTD_Click()

                Case "Bill Selected"
                    cmdBillAll_Click()


                Case "Search"
                    lblSearch_LinkClicked()

                Case "Send to Excel"
                    Call gp_SendToExcel(gridBR)

                Case "Process"
                    cmdProcess_Click()

                Case "Memo"
                    cmdMemo_Click()
                Case "Draft Inv"
                    cmdDrfInv_Click()
                Case "Print/Prc"
                    cmdPP_Click()

                Case "kInvoiceDetails"
                    subShowPopUp()

                Case "kBillFinal"
                    BillFinal()

                ' This is a state button. Checking it applies the filter from the current grid
                ' selection, and if gp_FilterBySelection returns False the button is unchecked
                ' again so its state matches the grid. Unchecking it clears the filter. The inner
                ' Catch swallows errors from this tool, so they never reach the outer handler.
                Case "kFilterBySelection"
                    Try
                        If DirectCast(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                            If gp_FilterBySelection(gridBR, True) = False Then
                                DirectCast(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                            End If
                        Else
                            gp_FilterBySelection(gridBR, False)
                        End If
                    Catch ex As Exception
                    End Try


            End Select

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try


    End Sub

#End Region
End Class
