' Handles the amount fields and project picker of the manual invoice form, and marks locked time
' entries as processed for billing. The discount, miscellaneous and paid-today fields each store
' their text in the shared fs_GotFocusAmt on Enter. Their Leave handlers strip the dollar sign,
' force non-numeric text to zero, back the remembered value out of the total and balance labels,
' and apply the new one, so Enter must run before Leave for the totals to stay right. The retainer
' Leave handler also reads fs_GotFocusAmt, but first caps the entry at the available project plus
' client retainer and splits it into fi_CurrentPRA and fi_CurrentCRA. KeyPress handlers pass keys
' through gp_DoNumKeyPress, and the project combo's layout handler hides ID columns and labels the
' rest.
Imports System.Data.OleDb

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets every locked, posted time entry of the project in cmbProj to status P and stamps it
    ''' with fg_CurrTransID, in one UPDATE on the shared cnGlobal connection. Any failure is shown
    ''' to the user and then raised again to the caller.
    ''' </summary>
    Private Sub fp_TEProcessedForB()
        '**this stored procedure is referenced multiple times in this form*
        On Error GoTo ProcError

        'declare and set up ado objects
        Dim lcm_TEBillProcUpdate As New OleDbCommand
        Dim ls_TEBillsProcUpdateSQL As String

        'open connection to the database
        gp_cnGlobal(True)

        'update time entry table - change status from L (locked) to P (processed for billing)
        Select Case UCase(gs_DataProvider)
            ' The SQL provider gets the bare table name and any other provider gets the aliased
            ' form. Both select the rows with TEBillStatus 'L' and TEPosted -1 for one project.
            Case "SQL"
                ls_TEBillsProcUpdateSQL = "UPDATE TimeEntry SET TEBillStatus = 'P', "
                ' The transaction ID is written into the SQL text itself, while the project ID
                ' goes through the ? placeholder below.
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " TransactionID = '" & fg_CurrTransID.ToString() & "'"
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " WHERE (TEBillStatus='L' AND "
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " ProjectID= ?) AND "
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " TEPosted=-1;"
            Case Else
                ls_TEBillsProcUpdateSQL = "UPDATE TimeEntry AS TE SET TE.TEBillStatus = 'P', "
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " TE.TransactionID = '" & fg_CurrTransID.ToString() & "'"
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " WHERE (TE.TEBillStatus='L' AND "
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " TE.ProjectID= ?) AND "
                ls_TEBillsProcUpdateSQL = ls_TEBillsProcUpdateSQL & " TE.TEPosted=-1;"
        End Select
        With lcm_TEBillProcUpdate
            .CommandType = CommandType.Text
            .Connection = cnGlobal
            .CommandText = ls_TEBillsProcUpdateSQL
            ' OleDb binds ? placeholders by position, not by name, so this single parameter fills
            ' the one ? and the name @ProjectID has no effect. A second ? would need its parameter
            ' added in the same order.
            .Parameters.AddWithValue("@ProjectID", Trim(cmbProj.Text))
            ' The timeout comes from the CommandTimeOut registry setting, with 90 passed as the
            ' default, and the string is converted implicitly to the integer seconds
            ' CommandTimeout takes.
            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            .ExecuteNonQuery()
        End With

        lcm_TEBillProcUpdate.Dispose()
        Exit Sub

' The command is disposed and a message shown, then the error is raised to the caller.
ProcError:
        lcm_TEBillProcUpdate.Dispose()
        MsgBox("An error has occurred in frmManInv fp_TEProecessedForB. Error: " & ErrorToString() & ", Error #: " & Err.Number, MsgBoxStyle.Exclamation, "Warning")
        ' Raising the error again after the message lets the caller's own handler stop its work,
        ' so a failed update is not treated as done.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub


    ''' <summary>
    ''' Opens the client address form for the client of the selected project, after checking the
    ''' user count and the update permission. Each failed check exits without changing anything.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblChangeAddress.LinkClicked
        Dim ls_selectedClientID As String

        Try
            ' A paid-user count of exactly one blocks the feature with a message.
            If gvi_NumOfPaidUsers = 1 Then
                MsgBox("This feature is not available in BillQuick Lite", vbInformation, "Message")
                Exit Sub
            End If

            ' The client update permission flag is converted to Double and compared with False,
            ' which counts as 0, so any nonzero value lets the user through.
            If CDbl(gi_ClientSec(ClientSec.TypeOf_Update)) = False Then
                MsgBox("You do not have proper permission to update " & gs_Client_CusLabels(0) & " data.", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If

            If Trim(cmbProj.Text) = "" Then Exit Sub
            ' Cell 4 of the active row is read as the client ID, and an empty value exits.
            ls_selectedClientID = Trim(cmbProj.ActiveRow.Cells(4).Text)

            If ls_selectedClientID = "" Then
                Exit Sub
            End If

            frmMain.DefInstance.sbFrmMain.Items(StatusBarPanels.FirstPanel).Text = "  Loading please wait..."
            Cursor.Current = Cursors.WaitCursor

            With New frmchgClientaddress
                ' The client ID and the calling form are set on the default instance before Show,
                ' so they are in place when that form is displayed.
                frmchgClientaddress.DefInstance.ClientID = ls_selectedClientID
                frmchgClientaddress.DefInstance.CalledFrom = frmchgClientaddress.FormName.MANUALINVOICE
                frmchgClientaddress.DefInstance().Show()
            End With

            ' fb_ClientFormWasLoaded records whether opening succeeded; the Catch sets it back to
            ' False.
            fb_ClientFormWasLoaded = True
            frmMain.DefInstance.sbFrmMain.Items(StatusBarPanels.FirstPanel).Text = ""
            Cursor.Current = Cursors.Default
            Exit Sub

        Catch ex As Exception
            fb_ClientFormWasLoaded = False
            gp_ExceptionHandler(ex, False, True)
            ' The wait cursor is reset on both the normal and the error path.
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Stores the discount as it was on entry so the Leave handler can back it out of the totals,
    ''' and selects the whole text so typing replaces it.
    ''' </summary>
    Private Sub mskDisc_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskDisc.Enter
        fs_GotFocusAmt = mskDisc.Text
        mskDisc.SelectionLength = Len(mskDisc.Text)
    End Sub

    ''' <summary>
    ''' Applies a changed discount to the total and balance due: the old value is added back, then
    ''' the new one is subtracted. For example, a total of 100.00 with an old discount of 10 and a
    ''' new discount of 15 gives 100 + 10 - 15 = 95.00, and the balance due moves by the same 5.
    ''' </summary>
    Private Sub mskDisc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskDisc.Leave
        'Comments: Updates total amounts on Projects tab
        Cursor.Current = Cursors.WaitCursor

        ' Dollar signs are stripped before IsNumeric, and any text that is still not numeric
        ' becomes 0, so the arithmetic below never sees letters.
        If mskDisc.Text <> vbNullString Then
            mskDisc.Text = Replace(mskDisc.Text, "$", "")
            If Not IsNumeric(mskDisc.Text) Then
                mskDisc.Text = "0"
            End If
        End If
        ' Appending an empty string turns a Nothing value into an empty string, so the test below
        ' catches both.
        fs_GotFocusAmt = fs_GotFocusAmt & vbNullString
        If fs_GotFocusAmt = vbNullString Then
            fs_GotFocusAmt = "0"
        End If
        If lblTotal.Text = vbNullString Then
            lblTotal.Text = FormatCurrency("0", [Global].DecimalPlaces)
        End If

        Dim ls_Tot As String
        ' ls_Tot is a String, so the sum is stored as text here and turned back into a number by
        ' the subtraction below through VB's implicit conversion.
        ls_Tot = CDbl(lblTotal.Text) + CDbl(fs_GotFocusAmt)

        Dim ls_BDue As String

        If lblBalDue.Text = vbNullString Then
            lblBalDue.Text = "0"
        End If
        ls_BDue = CDbl(lblBalDue.Text) + CDbl(fs_GotFocusAmt)

        Dim ls_DiscAmt As String
        ls_DiscAmt = "" & Trim(mskDisc.Text)
        If ls_DiscAmt = vbNullString Then
            ls_DiscAmt = "0"
        End If

        ls_Tot = ls_Tot - ls_DiscAmt
        ls_BDue = ls_BDue - ls_DiscAmt

        lblTotal.Text = Format(ls_Tot, "currency")
        lblBalDue.Text = Format(ls_BDue, "currency")

        ' Blank text is set to 0 so Format has a value to show as currency.
        If mskDisc.Text = vbNullString Then mskDisc.Text = 0
        mskDisc.Text = Format(mskDisc.Text, "currency")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mskDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskDisc.KeyPress
        ' gp_DoNumKeyPress receives the key code and can set it to 0. A zero means the key is
        ' rejected, and setting Handled keeps it out of the box.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        gp_DoNumKeyPress(mskDisc, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Like the discount field, this keeps the entry value for the Leave handler and selects all
    ''' the text.
    ''' </summary>
    Private Sub mskMisc_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskMisc.Enter
        fs_GotFocusAmt = mskMisc.Text
        mskMisc.SelectionLength = Len(mskMisc.Text)
    End Sub

    ''' <summary>
    ''' Applies a changed miscellaneous amount, which adds to the total instead of reducing it: the
    ''' old value is subtracted and the new one added. For example, a total of 200.00 with an old
    ''' amount of 20 and a new amount of 35 gives 200 - 20 + 35 = 215.00.
    ''' </summary>
    Private Sub mskMisc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskMisc.Leave
        'Comments: Updates total amounts on Projects tab
        On Error GoTo ProcError
        Cursor.Current = Cursors.WaitCursor

        If mskMisc.Text <> vbNullString Then
            mskMisc.Text = Replace(mskMisc.Text, "$", "")
            If Not IsNumeric(mskMisc.Text) Then
                mskMisc.Text = "0"
            End If
        End If

        'updates amounts
        'if either the total or the balance due on the form is blank then exit
        If lblTotal.Text = vbNullString Or lblBalDue.Text = vbNullString Then
            ' When either label is blank, the field is only formatted and the totals are left as
            ' they are.
            If mskMisc.Text = vbNullString Then mskMisc.Text = 0
            mskMisc.Text = Format(CDbl(mskMisc.Text), "currency")
            Exit Sub
        End If
        fs_GotFocusAmt = fs_GotFocusAmt & vbNullString
        If fs_GotFocusAmt = vbNullString Then
            fs_GotFocusAmt = "0"
        End If
        If lblTotal.Text = vbNullString Then
            lblTotal.Text = FormatCurrency("0", [Global].DecimalPlaces)
        End If

        Dim ls_Tot As String

        ' lblTotal.Text is subtracted directly, and VB converts the currency text to a number for
        ' the subtraction.
        ls_Tot = lblTotal.Text - fs_GotFocusAmt
        'compute the balance due and old balance due
        Dim ls_BDue As String

        If lblBalDue.Text = vbNullString Then
            lblBalDue.Text = "0"
        End If
        ls_BDue = lblBalDue.Text - fs_GotFocusAmt

        Dim ls_MiscAmt As String
        ls_MiscAmt = "" & Trim(mskMisc.Text)
        If ls_MiscAmt = vbNullString Then
            ls_MiscAmt = "0"
        End If

        ' CDbl on both sides forces numeric addition; with two String operands, + would join the
        ' text instead.
        ls_Tot = CDbl(ls_Tot) + CDbl(ls_MiscAmt)
        ls_BDue = CDbl(ls_BDue) + CDbl(ls_MiscAmt)

        lblTotal.Text = Format(CDbl(ls_Tot), "currency")
        lblBalDue.Text = Format(CDbl(ls_BDue), "currency")

        If mskMisc.Text = vbNullString Then mskMisc.Text = 0
        mskMisc.Text = Format(CDbl(mskMisc.Text), "currency")
        Cursor.Current = Cursors.Default
        Exit Sub

ProcError:
        ' Errors are passed to gp_ErrHandler under the LostFocus name, and the cursor is restored.
        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_mskMisc_LostFocus", False, True)
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub mskMisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskMisc.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        gp_DoNumKeyPress(mskMisc, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the payment as it was on entry and selects all the text, as the other amount fields
    ''' do.
    ''' </summary>
    Private Sub mskPaidToday_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskPaidToday.Enter
        fs_GotFocusAmt = mskPaidToday.Text
        mskPaidToday.SelectionLength = Len(mskPaidToday.Text)
    End Sub

    ''' <summary>
    ''' Sets the balance due to the total less the amount paid today. For example, a total of 500.00
    ''' and a payment of 120 give a balance of 380.00.
    ''' </summary>
    Private Sub mskPaidToday_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskPaidToday.Leave
        'Comments: Updates total amounts on Projects tab
        On Error GoTo ProcError
        Cursor.Current = Cursors.WaitCursor

        If mskPaidToday.Text <> vbNullString Then
            mskPaidToday.Text = Replace(mskPaidToday.Text, "$", "")
            If Not IsNumeric(mskPaidToday.Text) Then
                mskPaidToday.Text = "0"
            End If
        End If

        'updates amounts
        If lblTotal.Text = vbNullString Or lblBalDue.Text = vbNullString Then Exit Sub

        fs_GotFocusAmt = fs_GotFocusAmt & vbNullString
        If fs_GotFocusAmt = vbNullString Then
            fs_GotFocusAmt = "0"
        End If
        If mskPaidToday.Text = vbNullString Then mskPaidToday.Text = 0
        'compute the balance due and old balance due
        Dim ls_Tot As String
        Dim ls_BDue As String
        Dim ls_AmtPaid As String

        ls_Tot = CDbl(lblTotal.Text) & ""
        If ls_Tot = vbNullString Then ls_Tot = "0"
        ls_BDue = CDbl(lblBalDue.Text) + CDbl(fs_GotFocusAmt) & ""
        If ls_BDue = vbNullString Then ls_BDue = "0"
        ls_AmtPaid = CDbl(mskPaidToday.Text)
        If ls_AmtPaid = vbNullString Then ls_AmtPaid = "0"
        ' This replaces the sum built above, so the balance always equals the total minus the
        ' current payment, whatever was entered before.
        ls_BDue = ls_Tot - ls_AmtPaid
        lblBalDue.Text = Format(CDbl(ls_BDue), "currency")

        mskPaidToday.Text = Format(CDbl(mskPaidToday.Text), "currency")
        Cursor.Current = Cursors.Default
        Exit Sub

ProcError:
        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_mskPaidToday_LostFocus", False, True)
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub mskPaidToday_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskPaidToday.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        gp_DoNumKeyPress(mskPaidToday, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same numeric key filter as the other amount fields.
    ''' </summary>
    Private Sub mskRetainer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskRetainer.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        gp_DoNumKeyPress(mskRetainer, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies a retainer amount in three steps: it caps the amount at what is available, splits it
    ''' between the project and client retainer, then updates the totals as for a discount.
    ''' fs_GotFocusAmt is added back and the new amount subtracted. Nothing happens when no project
    ''' is chosen.
    ''' </summary>
    Private Sub mskRetainer_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskRetainer.Leave
        'Comments: Updates total amounts on Projects tab
        If cmbProj.Text.Trim = vbNullString Then Exit Sub

        Try

            'Declarations
            Dim ldbl_Adjustment As Double
            Dim ls_tot As String
            Dim ls_BDue As String
            Dim ls_RetAmt As String

            If mskRetainer.Text <> vbNullString Then
                mskRetainer.Text = Replace(mskRetainer.Text, "$", "")
                If Not IsNumeric(mskRetainer.Text) Then
                    mskRetainer.Text = "0"
                End If
            End If
            'Get the project ID from the combo box
            Dim ls_ProjectID As String
            ls_ProjectID = cmbProj.Text

            If mskRetainer.Text = vbNullString Then
                mskRetainer.Text = Format(0, "Currency")
            End If
            'The retainer amount applied should never exceed the retainer available;
            'this code prevents an entry in the retainer amount
            'from exceeding the retainer available
            ls_RetAmt = Trim(mskRetainer.Text & "")
            ' A zero entry skips the cap and the split, leaving fi_CurrentPRA and fi_CurrentCRA as
            ' they were.
            If CDbl(ls_RetAmt) <> 0 Then
                gp_cnGlobal(True)
                'Get total retainer available, including retainer applied
                'to this particular receipt
                ldbl_Adjustment = CDbl(txtClientRetainer.Text) + CDbl(txtRetAva.Text)
                ' The cap is the client retainer plus the project retainer available. For example,
                ' 30 + 50 allows at most 80, and an entry of 100 is cut to 80 after the message.
                If CDbl(mskRetainer.Text) > ldbl_Adjustment Then
                    Dim ls_RetainerMsg As String
                    ls_RetainerMsg = "The retainer amount available for this project is:" & Chr(13) & Chr(10)
                    ls_RetainerMsg = ls_RetainerMsg & FormatCurrency(ldbl_Adjustment, -1) & Chr(13) & Chr(10)
                    ls_RetainerMsg = ls_RetainerMsg & "You are trying to apply a retainer amount of:" & Chr(13) & Chr(10)
                    ls_RetainerMsg = ls_RetainerMsg & FormatCurrency(CDbl(mskRetainer.Text), -1) & Chr(13) & Chr(10)
                    ls_RetainerMsg = ls_RetainerMsg & "This amount is greater than the available retainer" & Chr(13) & Chr(10)
                    ls_RetainerMsg = ls_RetainerMsg & "amount. BillQuick will adjust your entry to match" & Chr(13) & Chr(10)
                    ls_RetainerMsg = ls_RetainerMsg & "the available retainer amount." & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                    MessageBox.Show(ls_RetainerMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' The capped number is written first and then formatted, so the later CDbl
                    ' calls read the adjusted amount.
                    mskRetainer.Text = ldbl_Adjustment
                    mskRetainer.Text = Format(mskRetainer.Text, "Currency")
                End If
                'This section records the amount pulled from the project retainer
                'account and the remainder pulled from the client retainer account.
                'By definition, the amount pulled from the project retainer account is
                'the lesser of the two figures.
                If CDbl(mskRetainer.Text) > CDbl(txtRetAva.Text) Then
                    ' The project retainer is used first. With 50 available on the project, an
                    ' entry of 80 gives fi_CurrentPRA 50 and fi_CurrentCRA 30, while an entry of
                    ' 40 gives 40 and 0.
                    fi_CurrentPRA = CDbl(txtRetAva.Text)
                    fi_CurrentCRA = CDbl(mskRetainer.Text) - fi_CurrentPRA
                Else
                    fi_CurrentPRA = CDbl(mskRetainer.Text)
                    fi_CurrentCRA = 0
                End If
            End If
            'updates amounts
            fs_GotFocusAmt = fs_GotFocusAmt & vbNullString
            If fs_GotFocusAmt = vbNullString Then
                fs_GotFocusAmt = "0"
            End If
            If lblTotal.Text = vbNullString Then
                lblTotal.Text = FormatCurrency("0", [Global].DecimalPlaces)
            End If

            ' Adding fs_GotFocusAmt back undoes the previous retainer before the new one is
            ' subtracted, as for the discount.
            ls_tot = CDbl(lblTotal.Text) + CDbl(fs_GotFocusAmt)

            'compute the balance due and old balance due
            If lblBalDue.Text = vbNullString Then
                lblBalDue.Text = "0"
            End If
            ls_BDue = CDbl(lblBalDue.Text) + CDbl(fs_GotFocusAmt)

            Dim ls_AmtPaid As String
            ls_AmtPaid = Trim(mskRetainer.Text & "")
            If ls_AmtPaid = vbNullString Then
                ls_AmtPaid = "0"
            End If

            ' VB evaluates String minus String as numbers, so this subtracts the retainer from
            ' both the total and the balance.
            ls_tot = ls_tot - ls_AmtPaid
            ls_BDue = ls_BDue - ls_AmtPaid

            lblTotal.Text = Format(ls_tot, "currency")
            lblBalDue.Text = Format(ls_BDue, "currency")

            mskRetainer.Text = Format(mskRetainer.Text, "currency")
            Cursor.Current = Cursors.Default
            Exit Sub
        Catch ex As Exception
            ' Any exception is passed to gp_ExceptionHandler and the cursor is reset, and the
            ' labels keep whatever was set before the failure.
            gp_ExceptionHandler(ex, False, True)
            Cursor.Current = Cursors.Default
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Sets up the project drop-down grid. It hides the term, currency, contact, code and phase
    ''' columns, labels the ID, name, client and manager columns with the custom labels, and then
    ''' applies the shared grid style and colors.
    ''' </summary>
    Private Sub cmbProj_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj.InitializeLayout
        ' Resume Next lets the remaining settings apply even when a named column is absent from
        ' the bound data.
        On Error Resume Next

        Dim ly_Layout As Infragistics.Win.UltraWinGrid.UltraGridLayout = e.Layout
        With ly_Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
            With .Bands(0)
                .Columns("TermID").Hidden = True
                .Columns("CurrencyID").Hidden = True
                .Columns("ProjectID").Header.Caption = "ID"
                ' The ID column is given the same width as the combo control.
                .Columns("ProjectID").Width = cmbProj.Width
                .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
                .Columns("ProjectName").Width = 255
                .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & " ID"
                .Columns("EmployeeID").Header.Caption = gs_Project_CusLabels(0) & " Mgr ID"
                .Columns("CliConID").Hidden = True
                .Columns("ProjectCode").Hidden = True
                .Columns("ProjectPhase").Hidden = True
            End With
        End With
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' gp_SetFirstRowStyle is given row 0 and the text _Add New ... for the grid's first row.
        gp_SetFirstRowStyle(cmbProj, 0, "_Add New ...")
    End Sub

End Class
