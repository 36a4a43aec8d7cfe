' Manages credit-memo payments, which are Payment rows with PayMethod '3'. The client combo feeds
' the credit-memo combo, and the selected memo's PayID feeds the applied-to grid of transactions.
' Delete and Cancel refresh these lists afterwards, and the order matters because
' fp_FillCreditMemo reads cmbClientID.Text as it stands when called. Mode flags (fbInNewMode,
' fb_skipEmployeeControl and the fbAllow* permissions) decide which rows and toolbar buttons
' appear. Window layout, grid sort and preferences, and the last client are restored from registry
' settings under "BQ90".
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions

Partial Public Class frmCreditMemo
    Inherits System.Windows.Forms.Form

    ' ********************************************************************************
    '   fb_skipEmployeeControl:
    '       whether or not to skip the employee control processing
    ' ********************************************************************************

    Private Sub cmdDelete_Click()

        Dim slCreditMemo As String
        Dim mRecIndex As UShort

        Try

            Cursor.Current = Cursors.WaitCursor

            ' An empty memo text means nothing is selected, so the wait cursor is reset here
            ' before returning, since the Catch block is the only other place that resets it.
            If cmbCreditMemo.Text = "" Then

                MessageBox.Show("You must select a specific Credit Memo Payment before deleting.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                Cursor.Current = Cursors.Default
                Exit Sub

            End If

            ' Deletion goes on only when the applied-to grid shows at least one row; otherwise the
            ' method returns without any message.
            If grdAppliedTo.Rows.Count <= 0 Then Exit Sub
            If Not cmbCreditMemo.SelectedRow Is Nothing Then

                slCreditMemo = cmbClientID.ActiveRow.Cells("ClientID").Value & ":" & cmbCreditMemo.ActiveRow.Cells("PayDate").Value & ":" & cmbCreditMemo.ActiveRow.Cells("PayAmt").Value & ""

            End If

            ' Answering No leaves before anything is changed, so the delete and the refreshes
            ' below run only after confirmation.
            If MsgBox("Are you sure you want to delete this payment?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                    "Delete Payment") = MsgBoxResult.No Then Exit Sub
            fp_DeletePayment()
            mdlLorrivo.gp_ShowConfirmMessage("Payment Deleted Successfully ...", True)
            ' Passing 0 runs the WHERE 1=2 query, which empties the grid but keeps its columns.
            ' The memo list is then reloaded so the deleted payment drops out and the first
            ' remaining memo is selected.
            fp_FillGridAppliedTo(0)
            fp_FillCreditMemo()

            Exit Sub

        Catch excep As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(excep.Message, "Delete Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' A stored State of 2 means maximized. Otherwise Left and Top default to 0, and the size
    ''' defaults to MinimumSize when no value was saved.
    ''' </summary>
    Private Sub fp_GetRegistrySettings()
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> 2 Then
            Left = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", CStr(0)))
            Top = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", CStr(0)))
            Height = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", CStr(MinimumSize.Height)))
            Width = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", CStr(MinimumSize.Width)))
        Else
            Me.WindowState = FormWindowState.Maximized
        End If


        With Me.TB
            ' The stored AFC value is converted to Boolean, and its default of "1" leaves auto-fit
            ' checked on first use.
            DirectCast(.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "1")
        End With

        mdlGProc.gp_SortFromRegistry(Me.grdAppliedTo, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "")
        GetRegistrySettings.gp_GetPreferences(Me.Name, Me.grdAppliedTo, CShort(Me.grdAppliedTo.DisplayLayout.Bands(0).Columns.Count), False, False)

        ' Both grids read their sort from the same RECORDSOURCECL and RECORDSORTCL keys under this
        ' form's name.
        mdlGProc.gp_SortFromRegistry(Me.gridP, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "")
        GetRegistrySettings.gp_GetPreferences(Me.Name, Me.gridP, CShort(Me.gridP.DisplayLayout.Bands(0).Columns.Count), False, False)

        ' Restores the last client typed into the combo; an empty default leaves it blank.
        Me.cmbClientID.Text = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "CMBCLIENTID", "")
        ' Only the exact string "1" moves the toolbar to the bottom; any other value keeps the
        ' designer's position.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If

    End Sub

    ''' <summary>
    ''' Returns the form from new-payment mode to browsing existing credit memos, resetting toolbar
    ''' buttons, data and control visibility.
    ''' </summary>
    Private Sub cmdCancel()
        Dim lframe As DataView
        Dim sPass As String
        Dim rRow As DataRow
        Try

            fbInNewMode = False
            Me.TB.Tools("kCancel").SharedProps.Enabled = False


            ' kDelete is only ever enabled here, never disabled, whereas kNew and kPrint are first
            ' disabled and then re-enabled according to their permission flags.
            If fbAllowDelete = True Then
                Me.TB.Tools("kDelete").SharedProps.Enabled = True
            End If

            Me.TB.Tools("kNew").SharedProps.Enabled = False
            If fbAllowAddNew = True Then
                Me.TB.Tools("kNew").SharedProps.Enabled = True
            End If


            Me.TB.Tools("kPrint").SharedProps.Enabled = False
            If fbAllowPrint = True Then
                Me.TB.Tools("kPrint").SharedProps.Enabled = True
            End If

            ' The memo list is filled before the client combo is rebuilt, so it uses whatever
            ' client text the combo held at that moment.
            Call fp_FillCreditMemo()
            Call fp_FillClientCombo()


            Me.lblProject.Visible = False
            Me.lblProject.BringToFront()

            Me.lblCredit.Visible = True
            Me.lblCredit.BringToFront()

            Me.gridP.SendToBack()
            Me.grdAppliedTo.BringToFront()

            Me.gridP.Visible = False
            Me.grdAppliedTo.Visible = True

            Me.cmbProj.Visible = False
            Me.cmbProj.SendToBack()


            Me.cmbCreditMemo.TabIndex = 200
            Me.cmbCreditMemo.Visible = True
            Me.cmbCreditMemo.BringToFront()
            Me.cmbCreditMemo.TabIndex = 2

            Me.chkAutoApply.Visible = False
            Me.chkAutoApply.Checked = False
            Me.chkAutoApply.SendToBack()

            ' The amount stays read-only while browsing.
            Me.mskAmount.ReadOnly = True
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills the reference and memo dropdowns with the distinct non-blank values already used on
    ''' payments.
    ''' </summary>
    Private Sub fp_FillUnBoundCombos()
        '' this Function only fills combos that aren't db-bound
        Dim sCmd As String

        Try

            ' Called before the queries that use cnGlobal.
            mdlGDatabase.gp_cnGlobal(True)

            sCmd = "SELECT DISTINCT PayRef FROM Payment WHERE (PayRef Is Not Null AND  PayRef <> '');"
            ' Clearing DataSource first forces the combo to rebind to the new table.
            Me.cmbRef.DataSource = Nothing
            Me.cmbRef.DataSource = mdlGProc.gf_GetDataTable(sCmd, mdlGDatabase.cnGlobal)


            sCmd = "SELECT DISTINCT PayMemo FROM Payment WHERE (PayMemo Is Not Null AND  PayMemo <> '');"
            Me.cmbMemo.DataSource = Nothing
            Me.cmbMemo.DataSource = mdlGProc.gf_GetDataTable(sCmd, mdlGDatabase.cnGlobal)

        Catch ex As Exception
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Lists the selected client's credit-memo payments in cmbCreditMemo and selects the first one.
    ''' </summary>
    Private Sub fp_FillCreditMemo()

        Dim tempDT As DataTable
        Dim nIndex As Integer
        Dim rDR, tempDR As DataRow

        Dim strSQL As String
        Dim objInvoiceTable As DataTable
        Dim col As DataColumn
        Try


            ' Single quotes in the client ID are doubled, so AB'C becomes AB''C inside the SQL
            ' literal.
            strSQL = "SELECT Payment.PayID, Payment.PayDate, Payment.PayAmt, Payment.PayRef, Payment.PayMemo FROM Payment WHERE (((Payment.ClientID)='" & Replace(cmbClientID.Text, "'", "''") & "') AND ((Payment.PayMethod)='3'));"

            ' The local table copies the query columns and adds PaymentID, a running row number of
            ' 1, 2, 3 and so on for each payment.
            tempDT = New DataTable
            With tempDT
                .Columns.Add("PaymentID", System.Type.GetType("System.Double"))
                .Columns.Add("PayID", System.Type.GetType("System.Guid"))
                .Columns.Add("PayDate", System.Type.GetType("System.DateTime"))
                .Columns.Add("PayAmt", System.Type.GetType("System.Double"))
                .Columns.Add("PayRef", System.Type.GetType("System.String"))
                .Columns.Add("PayMemo", System.Type.GetType("System.String"))

            End With

            nIndex = 0
            gp_cnGlobal(True)

            objInvoiceTable = mdlGProc.gf_GetDataTable(strSQL, cnGlobal)

            If Not objInvoiceTable Is Nothing Then
                If objInvoiceTable.Rows.Count > 0 Then
                    For Each myDataRow As DataRow In objInvoiceTable.Rows
                        nIndex = nIndex + 1
                        tempDR = tempDT.NewRow()
                        tempDR("PaymentID") = nIndex
                        tempDR("PayID") = myDataRow("PayID")
                        tempDR("PayDate") = myDataRow("PayDate")
                        tempDR("PayAmt") = myDataRow("PayAmt")
                        ' Concatenating with "" turns a DBNull reference or memo into an empty
                        ' string.
                        tempDR("PayRef") = (myDataRow("PayRef") & "")
                        tempDR("PayMemo") = (myDataRow("PayMemo") & "")

                        tempDT.Rows.Add(tempDR)

                    Next
                End If
            End If
            objInvoiceTable = Nothing

            Me.cmbCreditMemo.DataSource = tempDT
            Me.cmbCreditMemo.Refresh()

            ' When the client has no credit memos, both Value and Text are cleared so no stale
            ' memo stays shown.
            If cmbCreditMemo.Rows.Count > 0 Then
                cmbCreditMemo.Rows(0).Selected = True
            Else

                Me.cmbCreditMemo.Value = ""
                Me.cmbCreditMemo.Text = ""
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Credit Memo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' nOption 1 loads the transactions the selected memo was applied to; any other value loads an
    ''' empty result with the same columns.
    ''' </summary>
    Private Sub fp_FillGridAppliedTo(Optional ByVal nOption As Integer = 1)

        Dim sCMD As String
        Dim objRowInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim idCreditMemo As Guid

        Try
            Me.grdAppliedTo.BeginUpdate()

            If nOption = 1 Then
                With cmbCreditMemo

                    If Not .SelectedRow Is Nothing Then
                        Dim objCreditMemoID As Object
                        objCreditMemoID = CType(.SelectedRow.Cells("PayID").Value, System.Guid)
                        idCreditMemo = CType(objCreditMemoID, System.Guid)

                        sCMD = "SELECT TransactionTable.ProjectID AS ProjectID, TransactionTable.TransactionInvNum AS InvNum, "
                        sCMD = sCMD & "TransactionTable.TransactionDate AS TransDate,  TransactionTable.TransactionPayAmtApplied AS AmtApplied "
                        sCMD = sCMD & " FROM TransactionTable "

                        ' GUID literal syntax depends on the provider: the SQL branch yields
                        ' PayID='{guid}', and any other provider gets the {guid {guid}} form.
                        If mdlMain.gs_DataProvider = "SQL" Then
                            sCMD = sCMD & "WHERE PayID='{" & idCreditMemo.ToString & "}'"
                        Else
                            sCMD = sCMD & "WHERE PayID={guid {" & idCreditMemo.ToString & "}}"
                        End If
                        ' Rows whose invoice number is '0' are excluded from the applied-to list.
                        sCMD = sCMD + " AND  TransactionTable.TransactionInvNum<>'0'"
                    End If

                End With
            Else
                sCMD = "SELECT TransactionTable.ProjectID AS ProjectID, TransactionTable.TransactionInvNum AS InvNum, "
                sCMD = sCMD & "TransactionTable.TransactionDate AS TransDate,  TransactionTable.TransactionPayAmtApplied AS AmtApplied "
                sCMD = sCMD & "FROM TransactionTable WHERE 1=2;"

            End If


            ' When nOption is 1 and no memo is selected, sCMD stays Nothing, which VB treats as
            ' equal to "". The grid then keeps its previous data.
            If sCMD <> "" Then
                Me.grdAppliedTo.DataSource = Nothing
                Me.grdAppliedTo.DataSource = mdlGProc.gf_GetDataTable(sCMD, mdlGDatabase.cnGlobal)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Applied To", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' EndUpdate sits in Finally so grid painting resumes even when the query throws.
            Me.grdAppliedTo.EndUpdate()
            Me.grdAppliedTo.Refresh()
        End Try

    End Sub

    ''' <summary>
    ''' Outside new mode, only clients with credit-memo payments are listed; in new mode, all
    ''' clients are listed.
    ''' </summary>
    Private Sub fp_FillClientCombo()

        Dim sCommand As String

        If fbInNewMode = False Then
            ' Results are restricted to clients of projects linked to the current user through
            ' EmployeeControl with ControlType 1. This applies when security is on, the user ID is
            ' not SUPERVISOR in any letter case, and employee control is not skipped.
            If fb_skipEmployeeControl = False And mdlGDecl.gb_SecurityOn = True And mdlSecurity.gs_UserID.ToUpper <> "SUPERVISOR" Then
                sCommand = "SELECT DISTINCT Client.ClientID, ClientCompany, ClientLName, ClientFName FROM Client "
                sCommand = sCommand & " INNER JOIN "
                sCommand = sCommand & " (SELECT DISTINCT(ClientID) FROM Project INNER JOIN "
                sCommand = sCommand & " EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
                sCommand = sCommand & " WHERE (EmployeeControl.ControlType = 1) "
                sCommand = sCommand & " AND (EmployeeControl.EmployeeID = '" & Replace(mdlSecurity.gs_UserID, "'", "''") & "')) d "
                sCommand = sCommand & " ON Client.ClientID = d.ClientID "
                ' The Payment join yields one row per payment, so DISTINCT collapses these to one
                ' row per client.
                sCommand = sCommand & " INNER JOIN  Payment ON Client.ClientID = Payment.ClientID "
                sCommand = sCommand & " WHERE Payment.PayMethod = '3'; "
            Else
                sCommand = "SELECT DISTINCT Client.ClientID, ClientCompany, ClientLName, ClientFName FROM "
                sCommand = sCommand & "Client INNER JOIN Payment ON Client.ClientID = Payment.ClientID "
                sCommand = sCommand & "WHERE Payment.PayMethod = '3';"
            End If
        Else
            ' The same employee restriction applies in new mode, but without the Payment join, so
            ' clients without payments are included.
            If fb_skipEmployeeControl = False And mdlGDecl.gb_SecurityOn = True And mdlSecurity.gs_UserID.ToUpper <> "SUPERVISOR" Then
                sCommand = "SELECT Client.ClientID, ClientCompany, ClientLName, ClientFName FROM Client "
                sCommand = sCommand & "INNER JOIN "
                sCommand = sCommand & "(SELECT DISTINCT(ClientID) FROM Project INNER JOIN "
                sCommand = sCommand & "EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
                sCommand = sCommand & "WHERE (EmployeeControl.ControlType = 1) "
                sCommand = sCommand & "AND (EmployeeControl.EmployeeID = '" & Replace(mdlSecurity.gs_UserID, "'", "''") & "')) d "
                sCommand = sCommand & "ON Client.ClientID = d.ClientID"
                sCommand = sCommand & ";"
            Else
                sCommand = "SELECT Client.ClientID, ClientCompany, ClientLName, ClientFName FROM "
                sCommand = sCommand & "Client;"
            End If
        End If


        Me.cmbClientID.DataSource = Nothing
        Me.cmbClientID.DataSource = mdlGProc.gf_GetDataTable(sCommand, mdlGDatabase.cnGlobal)
        Me.cmbClientID.Refresh()
        ' Selecting the first client keeps the combo pointing at a real row; an empty result
        ' clears it instead.
        If cmbClientID.Rows.Count > 0 Then
            cmbClientID.Rows(0).Selected = True
        Else
            Me.cmbClientID.Value = ""
            Me.cmbClientID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks up the project's currency and returns the multiplier followed by the symbol. For
    ''' example, an nMF of 1.5 and a symbol of "$" give "1.5$". After an error, the message is shown
    ''' and the function returns Nothing.
    ''' </summary>
    Private Function fp_setCurrencyMulti(ByVal sPassVar As String) As String

        Dim sCMD, sSymbol As String
        Dim objCurID As Object
        Dim idCurrency As Guid

        Try

            Dim cmdProj As New OleDbCommand
            With cmdProj
                .Connection = mdlGDatabase.cnGlobal
                .CommandType = CommandType.Text
                ' The timeout in seconds comes from the GENERAL registry section and defaults to
                ' 90.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                .CommandText = "SELECT CurrencyID FROM Project WHERE ProjectID=?;"
                ' A Nothing project ID is sent as an empty string, since the parameter value
                ' cannot be Nothing.
                .Parameters.AddWithValue("ProjectID", If(sPassVar, ""))
            End With

            objCurID = cmdProj.ExecuteScalar
            ' A DBNull currency maps to Guid.Empty, which is then passed as a string to
            ' gp_subGetCurMF.
            If IsDBNull(objCurID) = False Then
                idCurrency = CType(objCurID, System.Guid)
            Else
                idCurrency = System.Guid.Empty
            End If

            Dim nMF As Single
            Dim sSym As String
            mdlProcs.gp_subGetCurMF(idCurrency.ToString, nMF, sSym)

            fp_setCurrencyMulti = CStr(nMF) & sSym
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Currency", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
End Class
