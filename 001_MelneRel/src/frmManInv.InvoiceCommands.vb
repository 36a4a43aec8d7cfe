' Command handlers for the manual invoice form: start a blank invoice, clone the current one under
' a new number, open the time and expense detail windows, process the invoice, and load an
' existing invoice chosen in cmbInv. The handlers share form state: myTable behind the grid, the
' fs_/fd_/fb_ line arrays sized from fi_MaxRows, the fi_CurrTEProcessed and fi_CurrExpProcessed
' markers, and fb_DeleteJournalEntries. The detail windows get their project, estimate, budget,
' caller GUID and close callback through globals that are set before the child form is shown.
' After a successful process, cmdProcess_Click refills the invoice combo and calls cmdNew_Click,
' so the form is reset with a fresh number.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports C1.Win.C1Spell
Imports Microsoft.VisualBasic.DateAndTime

Imports System.Data.SqlClient
Imports Infragistics.Win

Partial Public Class frmManInv
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Lazily creates the shared form, and creates it again once the old one is disposed.
    ''' m_InitializingDefInstance is True only while the constructor runs.
    ''' </summary>
    Public Shared Property DefInstance() As frmManInv
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmManInv()
                m_InitializingDefInstance = False
            End If
            ' When _NoRecords is True the cached form is dropped and the getter returns Nothing.
            ' The next read then builds a new instance.
            If _NoRecords Then
                m_vb6FormDefInstance = Nothing
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmManInv)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    ' Global declarations...


    Private Sub cmdClose_Click()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Unlike cmdNew_Click, this does not clear myTable or the line arrays, so the current lines
    ''' stay and only the invoice number and the links to the old invoice change.
    ''' </summary>
    Private Sub cmdClone_Click()
        Dim newInvNum As String
        Dim SQL As String
        Try

            ' Get the new Invoice No..

            newInvNum = gf_AutoIncrement(gs_LastInvNum, "LastInvNum", False, "INV_NEXT")

            If newInvNum <> "" Then
                ' The number is cut to 12 characters here. A 15-character result keeps its first
                ' 12.
                If Len(newInvNum) > 12 Then
                    newInvNum = Microsoft.VisualBasic.Left(newInvNum, 12)
                End If
            End If
            ' Tag keeps the number as returned, and Text shows it without braces. For example,
            ' "{123}" stays in Tag while Text shows "123".
            txtInv.Tag = newInvNum

            newInvNum = Replace(newInvNum, "{", "")
            newInvNum = Replace(newInvNum, "}", "")
            txtInv.Text = newInvNum
            ' Clearing cmbInv detaches the form from the invoice that was copied.
            cmbInv.Text = ""


            TB.Tools("kProcess").SharedProps.Enabled = True
            TB.Tools("kPrint").SharedProps.Enabled = True
            TB.Tools("kPP").SharedProps.Enabled = True
            TB.Tools("kTD").SharedProps.Enabled = True
            TB.Tools("kED").SharedProps.Enabled = True
            ' Clone stays off while the copy is edited. cmdNew_Click also leaves it off.
            TB.Tools("kClone").SharedProps.Enabled = False
            gridManInv.Enabled = True
            panelTotals.Enabled = True
            txtInv.Enabled = True
            cmbProj.Enabled = True

            dateMI.Enabled = True
            ' The change-address label is shown for a clone but hidden by cmdNew_Click.
            lblChangeAddress.Visible = True

            DateFrom.Enabled = True
            DateTo.Enabled = True
            cmdAutoFill.Enabled = True
            chkNonBilllableItems.Enabled = True
            txtMemo.ReadOnly = False


            ' Appends one empty row after the existing lines so a new line can be typed.
            Dim newRow As DataRow = myTable.NewRow()
            myTable.Rows.Add(newRow)

            ' Added on 4th April 11 to avoid the entries in the gridManInv
            ' only when TD or ED option are selected
            If fb_DeleteJournalEntries Then
                ' With no wildcard characters, this LIKE matches only the LinkID 'ManInv{}'. The
                ' flag is cleared afterwards so the delete runs once per setting.
                SQL = "DELETE FROM ProjectJournal " & _
                        "WHERE LinkID Like 'ManInv{}'"

                gf_ExecuteQuery(SQL, Nothing)
                fb_DeleteJournalEntries = False
            End If

        Catch ex As Exception
            ' Shows the message and stack trace directly, whereas cmdNew_Click routes errors
            ' through gp_ExceptionHandler.
            MessageBox.Show(ex.Message + vbCrLf + "(" + ex.StackTrace + ")" + vbCrLf, "Error", MessageBoxButtons.OK)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Same numbering steps as cmdClone_Click, but the length limit here is 95 characters instead
    ''' of 12.
    ''' </summary>
    Private Sub GetNewInvNumberMI()
        Dim newInvNum As String

        newInvNum = gf_AutoIncrement(gs_LastInvNum, "LastInvNum", False, "INV_NEXT")
        If newInvNum <> "" Then
            If Len(newInvNum) > 95 Then
                newInvNum = Microsoft.VisualBasic.Left(newInvNum, 95)
            End If
        End If
        txtInv.Tag = newInvNum

        newInvNum = Replace(newInvNum, "{", "")
        newInvNum = Replace(newInvNum, "}", "")
        txtInv.Text = newInvNum

    End Sub
    Private Sub cmdNew_Click()
        Dim newRow As DataRow
        Try
            cmbProj.Text = ""
            cmbBudget.Text = ""
            cmbEstimate.Text = ""
            fb_IsInvByBudget = False
            fb_IsInvByEstimate = False
            cmbInv.AllowDrop = False
            ' Clearing the table and adding one blank row leaves the grid with a single empty
            ' line.
            myTable.Clear()
            newRow = myTable.NewRow()
            myTable.Rows.Add(newRow)
            txtInv.Text = ""
            ' The date is set from today's date formatted as a short date string.
            dateMI.Value = Format(Now, "Short Date")

            cmbProj.Text = ""
            lblClient.Text = ""
            cmbInv.Text = ""
            lblTotal.Text = FormatCurrency("0", [Global].DecimalPlaces)
            lblSubTotal.Text = FormatCurrency("0", [Global].DecimalPlaces)
            lblTaxTot.Text = FormatCurrency("0", [Global].DecimalPlaces)
            mskMisc.Text = ""
            mskDisc.Text = ""
            mskPaidToday.Text = ""
            mskRetainer.Text = ""
            txtRetAva.Text = ""
            txtClientRetainer.Text = ""
            txtServiceAmt.Text = ""
            txtExpAmt.Text = ""
            lblBalDue.Text = ""
            txtMemo.Text = ""
            txtMemo.Rtf = ""
            ' ReDim x(200) gives indices 0 to 200, which is 201 slots. ReDim without Preserve
            ' drops everything held from the previous invoice.
            fi_MaxRows = 200
            fi_RowNum = 0
            fi_LastRowNum = 0

            'Added 9-14-04
            ReDim fs_MIDescription(fi_MaxRows)
            ReDim fs_ManInvItemID(fi_MaxRows)
            ReDim fs_ManInvItemType(fi_MaxRows)
            ReDim fs_MIAmt(fi_MaxRows)
            ReDim fs_MITotalAmt(fi_MaxRows)
            ReDim fs_PercentComplete(fi_MaxRows)
            ReDim fd_MITax(fi_MaxRows)
            ReDim fd_MITaxAmt(fi_MaxRows)
            ReDim fd_MITot(fi_MaxRows)
            ReDim fd_MIPercentCompleteToTal(fi_MaxRows)
            ReDim fb_ExpFlag(fi_MaxRows)
            ReDim fb_Memo(fi_MaxRows)

            fs_CurrTaxAmt = "0"
            fs_CurrTotal = "0"

            ' Zero means the detail data has not been prepared yet. cmdTD_Click and cmdED_Click
            ' skip preparation only when the value is -1.
            fi_CurrTEProcessed = 0
            fi_CurrExpProcessed = 0

            GetNewInvNumberMI()
            TB.Tools("kProcess").SharedProps.Enabled = True
            TB.Tools("kPrint").SharedProps.Enabled = True
            TB.Tools("kPP").SharedProps.Enabled = True
            ' Only a value of exactly 1 in gi_BillReviewSec enables the button. Index 5 governs
            ' the expense details (kED) and index 3 the time details (kTD).
            If gi_BillReviewSec(5) = 1 Then
                TB.Tools("kED").SharedProps.Enabled = True
            Else
                TB.Tools("kED").SharedProps.Enabled = False
            End If
            If gi_BillReviewSec(3) = 1 Then
                TB.Tools("kTD").SharedProps.Enabled = True
            Else
                TB.Tools("kTD").SharedProps.Enabled = False
            End If
            TB.Tools("kClone").SharedProps.Enabled = False
            gridManInv.Enabled = True
            panelTotals.Enabled = True
            txtInv.Enabled = True
            cmbProj.Enabled = True


            dateMI.Enabled = True
            lblChangeAddress.Visible = False

            DateFrom.Enabled = True
            DateTo.Enabled = True
            cmdAutoFill.Enabled = True
            chkNonBilllableItems.Enabled = True
            txtMemo.ReadOnly = False

            ' Runs after the number and controls are set up, and before the journal cleanup below.
            fp_ProcessTEELforN()

            ' Added on 4th April 11 to avoid the entries in the gridManInv
            ' only when TD or ED option are selected
            If fb_DeleteJournalEntries Then
                Dim SQL As String
                SQL = "DELETE FROM ProjectJournal " & _
                        "WHERE LinkID Like 'ManInv{}'"

                gf_ExecuteQuery(SQL, Nothing)
                fb_DeleteJournalEntries = False
            End If
            cmbProj.Focus()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally

        End Try
    End Sub

    Private Sub cmdTD_Click()

        ' This flag is set before the project check, so it stays True even when the handler exits
        ' early for lack of a project.
        fb_TEDetailsClicked = True
        On Error GoTo ERROR_Renamed

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        gs_DetailType = "FRMMANINV"
        gs_TEDProjectID = Trim(cmbProj.Text)

        ' The detail windows need a project. Without one, the user is told and the cursor is
        ' restored before exiting.
        If gs_TEDProjectID = "" Then
            MessageBox.Show("Please select a " + gs_Project_CusLabels(0) + " to view its details...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        gs_TEDEstimate = Trim(cmbEstimate.Text)
        gs_TEDBudget = Trim(cmbBudget.Text)
        'set up the callerID as a guid
        gv_CallerID = Guid.NewGuid()
        'set the call back function
        gv_CloseCallBack = AddressOf gp_MITimeDetailsCallBack


        ' -1 marks the time data as already prepared for this invoice. Here the marker is set
        ' before the call, so if fp_CurrTEProcessedForL raises, a retry skips preparation.
        If fi_CurrTEProcessed = -1 Then
            'already disaplyed post the TD even frmTEDetails display is not required
        Else
            fi_CurrTEProcessed = -1
            fp_CurrTEProcessedForL("", "")
        End If
        With frmMITD.DefInstance
            .MdiParent = frmMain.DefInstance
            ' A minimized instance is restored so that Show brings it into view.
            If .WindowState = FormWindowState.Minimized Then .WindowState = FormWindowState.Normal
            .Show()
        End With

        fb_IsTEELEdited = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ERROR_Renamed:
        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_cmdTD_Click", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub cmdED_Click()

        fb_ELDetailsClicked = True
        On Error GoTo ERROR_Renamed

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        gs_TEDProjectID = Trim(cmbProj.Text)

        If gs_TEDProjectID = "" Then
            MessageBox.Show("Please select a " + gs_Project_CusLabels(0) + " to view its details...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If


        'set up the callerID as a guid
        gv_CallerID = Guid.NewGuid()
        'set the call back function
        gv_CloseCallBack = AddressOf gp_MIEPDetailsCallBack

        gs_TEDEstimate = Trim(cmbEstimate.Text)
        gs_TEDBudget = Trim(cmbBudget.Text)

        ' Unlike the time path, the marker is set after fp_CurrExpProcessedForL. If that call
        ' raises, the marker keeps its old value and the next click prepares the data again.
        If fi_CurrExpProcessed = -1 Then
            'Do nothing as it is already processed...

        Else
            fp_CurrExpProcessedForL("", "")
            fi_CurrExpProcessed = -1
        End If

        gs_DetailType = "FRMMANINV"
        With frmMIED.DefInstance
            .MdiParent = frmMain.DefInstance
            If .WindowState = FormWindowState.Minimized Then .WindowState = FormWindowState.Normal
            .Show()
        End With

        fb_IsTEELEdited = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ERROR_Renamed:
        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_cmdED_Click", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub cmdProcess_Click()
        Dim lb_ProcStatus As Integer
        ' Resume Next lets the ActiveControl checks pass even when no control is active.
        On Error Resume Next
        ' The "_Add New ..." placeholder is not a real project, so the selection is cleared and
        ' nothing is processed.
        If cmbProj.Text.Trim = "_Add New ..." Then
            cmbProj.ActiveRow = Nothing
            cmbProj.Text = ""
            Exit Sub
        End If

        ' Calling the Leave handler of the focused amount box commits its typed value before
        ' ff_process computes the invoice.
        If Me.ActiveControl.Name = "mskMisc" Then mskMisc_Leave(Nothing, Nothing)
        If Me.ActiveControl.Name = "mskRetainer" Then mskRetainer_Leave(Nothing, Nothing)

        If Me.ActiveControl.Name = "mskDisc" Then mskDisc_Leave(Nothing, Nothing)
        If Me.ActiveControl.Name = "mskPaidToday" Then mskPaidToday_Leave(Nothing, Nothing)

        On Error GoTo ERROR_Renamed

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' With Option Strict Off, the comparisons with True below hold only when this Integer is
        ' -1, the value a Boolean True converts to.
        lb_ProcStatus = ff_process()
        ' The log line is written whether or not processing succeeded. Its fields are separated by
        ' "~", character 246, "~".
        WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~Manual Invoice~" + Chr(246) + "~Bill~" + Chr(246) + "~" + txtInv.Text.Trim)
        ' Both branches do the same work: refill the invoice list, reset the form to a new
        ' invoice, and let the UI repaint.
        Select Case UCase(gs_DataProvider)
            Case "SQL"
                If lb_ProcStatus = True Then
                    fp_FillInvCombo()
                    cmdNew_Click()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Case Else
                If lb_ProcStatus = True Then
                    fp_FillInvCombo()
                    cmdNew_Click()
                    System.Windows.Forms.Application.DoEvents()
                End If
        End Select

     
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The confirmation appears only after the reset, so the user sees it over the cleared
        ' form.
        If lb_ProcStatus = True Then gp_ShowConfirmMessage("Invoice Processed Successfully!", True)
        Exit Sub

ERROR_Renamed:
        gp_ErrHandler(Err.Number, Err.Description, _
          "frmManInv_cmdProcess_Click", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbInv_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInv.AfterCloseUp

        Dim SQL As String

        If Trim(cmbInv.Text) = "" Then
            Exit Sub
        End If

        ' The string total is compared with 0 through late-bound conversion. fb_WarningDisplayed
        ' is set before the answer, so while it stays True later selections load without asking,
        ' even after a No.
        If lblTotal.Text <> "" AndAlso lblTotal.Text > 0 And fb_WarningDisplayed = False Then
            SQL = "Opening an existing invoice will clear the contents" + vbCrLf
            SQL += "of this invoice and fill it with contents of the" + vbCrLf
            SQL += "selected invoice." + vbCrLf
            SQL += "Are you sure you want to do that?"
            fb_WarningDisplayed = True
            If MsgBox(SQL, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Messsage") <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        ' Project, budget and estimate are cleared even if the ActiveRow check below then exits.
        cmbProj.Text = ""
        cmbBudget.Text = ""
        cmbEstimate.Text = ""
        fb_IsInvByBudget = False
        fb_IsInvByEstimate = False
        If cmbInv.ActiveRow Is Nothing Then Exit Sub
        ' The selected row's TransactionID identifies the invoice that fp_GetOldInv loads into the
        ' form.
        fp_GetOldInv(cmbInv.ActiveRow.Cells("TransactionID").Value)

        ' Added for Jira issue BQ-3428 to avoid bq entries in progress bar
        If fb_DeleteJournalEntries Then
            ' The same one-time ProjectJournal cleanup as in cmdClone_Click and cmdNew_Click,
            ' gated and then reset by fb_DeleteJournalEntries.
            SQL = "DELETE FROM ProjectJournal " & _
                    "WHERE LinkID Like 'ManInv{}'"

            gf_ExecuteQuery(SQL, Nothing)
            fb_DeleteJournalEntries = False
        End If

    End Sub

#Region " Manual Invoice Fields "
#End Region
  
End Class
