' Loads the payment form's project and payment lists filtered by client or by project, and handles
' the form's toolbar menu, payment-method rules and credit memo printing. The two loaders build
' SQL from the shared fs_Select/fs_From/fs_Where/fs_Orderby fragment arrays, where slot 2 holds
' the payment query and slot 3 the project query. They run it through cnGlobal and fill tables in
' f_dsCombos. They then copy the Payment rows into f_PayComboTable. When chkShowVoid is checked,
' archived payments are joined on by UNION so they appear in the same list. The toolbar dropdown
' mirrors the enabled state of the TB tools, and tool clicks are routed to the form's cmd
' handlers.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Shared
Imports BQClientWiz90
Imports CrystalDecisions.CrystalReports.Engine
Imports BQUserManagment90
Imports BQCompanyWiz90
Imports BQQBClient90Net

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

#Region "Local variables"

    'Stores the dynamic SQL statements
    'WARNING - THEY MUST MATCH UP IN ORDER. IE Select(1),From(1),Where(1),... are all for one statement.
    'This means that Select(1) must have the same type of info as From(1)

    'Database object variables
#End Region

    ''' <summary>
    ''' Rebuilds the Project table and the payment list for the client typed in cmbClient, and an
    ''' empty client text means no client filter. Any failure, including a bad query or a missing
    ''' column, is shown in a message box, and the Finally block disposes the command and restores
    ''' the cursor.
    ''' </summary>
    Private Sub fp_viewByClients()
        Dim lcmd_Command As New OleDbCommand
        Dim ls_sql As String
        Dim lo_row As DataRow
        Dim i As Integer
        Dim ls_Client As String
        Dim ls_User As String
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            'With the Command object
            With lcmd_Command
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                ' The registry value comes back as a string with "90" as the default, and a
                ' non-numeric setting makes CInt throw into the outer Catch before any query runs.
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            End With

            ' Doubling single quotes keeps a value inside its quoted SQL literal, so a client
            ' typed as A'B is sent as 'A''B'.
            ls_Client = Replace(cmbClient.Text, "'", "''")
            ls_User = Replace(gs_UserID, "'", "''")

            'filteres list of projects by client
            If cmbClient.Text = "" Then
                ' With fb_SelfOnly set, only projects whose EmployeeID is the current user are
                ' listed, with or without a client filter.
                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE (Project.EmployeeID = '" & ls_User & "') "
                Else
                    fs_Where(3) = String.Empty
                End If
            Else
                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE ClientID = '" & ls_Client & "' " & "AND (Project.EmployeeID = '" & ls_User & "') "
                Else
                    fs_Where(3) = " WHERE ClientID = '" & ls_Client & "' "
                End If

            End If

            'Code if you wish to fill Projert based on client
            ls_sql = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"

            ' Set the SelectCommand and fill the data set.
            lcmd_Command.CommandText = ls_sql
            ' One command object serves both fills in this method, and its CommandText is replaced
            ' only after this Fill has finished.
            f_daProject.SelectCommand = lcmd_Command

            ' Fill adds to rows already in the table, so it is cleared first to keep the previous
            ' client's projects out of the list.
            If Not f_dsCombos.Tables("Project") Is Nothing Then
                f_dsCombos.Tables("Project").Clear()
            End If
            f_daProject.Fill(f_dsCombos, "Project")

            'filteres list of projects by client
            If cmbClient.Text = "" Then
                ' fs_Where(2) and fs_WhereVoid(2) are kept in step: one filters Payment and the
                ' other filters PaymentArchive by the same client.
                fs_Where(2) = ""
                fs_WhereVoid(2) = ""
            Else
                fs_Where(2) = " WHERE Payment.ClientID = '" & ls_Client & "' "
                fs_WhereVoid(2) = " WHERE PaymentArchive.ClientID = '" & ls_Client & "' "
            End If

            ' Both branches store the same twelve-column list in fs_Select(2); the void branch
            ' leaves out fs_Orderby(2) because ORDER BY may only end a whole UNION, and
            ' fs_SelectVoid(2) must give the same columns in the same order for the UNION to run.
            If chkShowVoid.Checked Then 'if we are including void payments, we need to add a void column and concat the unions.
                ls_sql = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
                ls_sql = ls_sql & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
                ls_sql = ls_sql & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "
                fs_Select(2) = ls_sql
                ls_sql = fs_Select(2) & fs_From(2) & fs_Where(2)

            Else
                ls_sql = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
                ls_sql = ls_sql & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
                ls_sql = ls_sql & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "
                fs_Select(2) = ls_sql
                ls_sql = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2)
            End If

            If chkShowVoid.Checked Then 'if we are showing void update the SQL here, if not we are done
                ls_sql = ls_sql & " UNION "
                ' UNION drops rows that are identical across the live and archive parts, and the
                ' single ORDER BY PayDate sorts the combined result.
                ls_sql = ls_sql & fs_SelectVoid(2) & fs_FromVoid(2) & fs_WhereVoid(2) & " ORDER BY PayDate"
                ls_sql = ls_sql & ";"
            Else
                ls_sql = ls_sql & ";"
            End If

            ' Set the SelectCommand and fill the data set.
            lcmd_Command.CommandText = ls_sql
            f_daPayment.SelectCommand = lcmd_Command

            If Not f_dsCombos.Tables("Payment") Is Nothing Then
                f_dsCombos.Tables("Payment").Clear()
            End If
            f_daPayment.Fill(f_dsCombos, "Payment")
            ' The list is rebuilt from scratch, and PaymentID is the 1-based row position, so the
            ' third payment returned gets 3, and the number changes whenever the list is reloaded.
            f_PayComboTable.Clear()

            With f_dsCombos.Tables("Payment")
                For i = 0 To .Rows.Count - 1
                    lo_row = f_PayComboTable.NewRow
                    lo_row("PaymentID") = i + 1
                    ' Concatenating with an empty string turns DBNull into "", so empty database
                    ' fields become blank text in the list.
                    lo_row("ClientID") = .Rows(i).Item("ClientID") & ""
                    ' PayID is copied as it is, without the empty-string concatenation, so its
                    ' original type is kept.
                    lo_row("PayID") = .Rows(i).Item("PayID")
                    lo_row("PayDate") = .Rows(i).Item("PayDate") & ""
                    lo_row("PayAmt") = .Rows(i).Item("PayAmt") & ""
                    lo_row("PayRef") = .Rows(i).Item("PayRef") & ""
                    lo_row("PayMethod") = .Rows(i).Item("PayMethod") & ""
                    lo_row("PayMemo") = .Rows(i).Item("PayMemo") & ""
                    lo_row("TransactionInvNum") = .Rows(i).Item("TransactionInvNum") & ""
                    lo_row("TransactionPayAmtApplied") = .Rows(i).Item("TransactionPayAmtApplied") & ""
                    lo_row("IsVoid") = .Rows(i).Item("IsVoid") & ""
                    ' PayRetainer is set only when the database value is not null, and otherwise
                    ' the new row keeps its default.
                    If Not IsDBNull(.Rows(i).Item("PayRetainer")) Then lo_row("PayRetainer") = .Rows(i).Item("PayRetainer") & ""

                    f_PayComboTable.Rows.Add(lo_row)
                Next i

            End With

        Catch excpt As Exception
            MessageBox.Show(excpt.Message & vbCrLf & "(" & excpt.StackTrace & ")" & vbCrLf, "Message")
        Finally
            lcmd_Command.Dispose()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the payments applied to the project typed in cmbProj, then refreshes the project list
    ''' according to chkProject and cmbViewBy, and finally rebinds the three combos.
    ''' </summary>
    Private Sub fp_viewByProjects()
        Dim lcmd_Command As New OleDbCommand
        Dim ls_sql As String
        Dim lo_row As DataRow
        Dim i As Integer
        Dim ls_ProjID As String
        Dim ls_Client As String
        Dim ls_User As String

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            'With the Command object
            With lcmd_Command
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            End With

            ' The trimmed project text is kept in fs_LastProjID before its quotes are doubled for
            ' the query.
            fs_LastProjID = cmbProj.Text.Trim
            ls_ProjID = Replace(fs_LastProjID, "'", "''")
            ls_Client = Replace(cmbClient.Text, "'", "''")
            ls_User = Replace(gs_UserID, "'", "''")

            'Get rid of the data source to stop the error
            cmbClient.DataSource = Nothing
            ' The combos are detached while the tables behind them are cleared and refilled, and
            ' they are bound again at the end of the Try block.
            cmbInv.DataSource = Nothing
            cmbProj.DataSource = Nothing

            ls_sql = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
            ls_sql = ls_sql & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
            ls_sql = ls_sql & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "
            ' This query is written out in full and does not use the fs_ arrays; the inner join
            ' lists a payment only if it has a TransactionTable row for this project.
            ls_sql = ls_sql & "FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
            ls_sql = ls_sql & "WHERE (((TransactionTable.ProjectID)='" & ls_ProjID & "'))"

            ' The archive part tags its rows '1' against '0' for live rows, and no ORDER BY is
            ' added, so the combined list is not sorted by the query.
            If chkShowVoid.Checked Then
                ls_sql = ls_sql & " UNION "
                ls_sql = ls_sql & "SELECT '1' AS IsVoid,TransactionArchive.TransactionInvNum, PaymentArchive.ClientID, PaymentArchive.PayDate, "
                ls_sql = ls_sql & "PaymentArchive.PayAmt, PaymentArchive.PayMethod, PaymentArchive.PayRef, PaymentArchive.PayMemo, "
                ls_sql = ls_sql & "PaymentArchive.PayRetainer, TransactionArchive.ProjectID, PaymentArchive.PayID, TransactionArchive.TransactionPayAmtApplied "
                ls_sql = ls_sql & "FROM PaymentArchive INNER JOIN TransactionArchive ON PaymentArchive.PayID = TransactionArchive.PayID "
                ls_sql = ls_sql & "WHERE (((TransactionArchive.ProjectID)='" & ls_ProjID & "'));"
            Else
                ls_sql = ls_sql & ";"
            End If

            ' A failed payment fill is reported here and the Payment table is emptied, so the
            ' list below is then built with no rows.
            Try
                ' Set the SelectCommand and fill the data set.
                lcmd_Command.CommandText = ls_sql
                f_daPayment.SelectCommand = lcmd_Command

                If Not f_dsCombos.Tables("Payment") Is Nothing Then
                    f_dsCombos.Tables("Payment").Clear()
                End If
                f_daPayment.Fill(f_dsCombos, "Payment")
            Catch excpt As Exception
                MessageBox.Show(excpt.Message & vbCrLf & "(" & excpt.StackTrace & ")" & vbCrLf, "Message")
                If Not f_dsCombos.Tables("Payment") Is Nothing Then
                    f_dsCombos.Tables("Payment").Clear()
                End If
            End Try
            f_PayComboTable.Clear()

            With f_dsCombos.Tables("Payment")
                For i = 0 To .Rows.Count - 1
                    lo_row = f_PayComboTable.NewRow
                    lo_row("PaymentID") = i + 1
                    lo_row("ClientID") = .Rows(i).Item("ClientID") & ""
                    lo_row("PayID") = .Rows(i).Item("PayID")
                    lo_row("PayDate") = .Rows(i).Item("PayDate") & ""
                    ' Unlike the client view, PayAmt here is the amount applied to this project's
                    ' transaction; for example, a 500 payment split 300 and 200 across two
                    ' projects shows 300 under the first project.
                    lo_row("PayAmt") = .Rows(i).Item("TransactionPayAmtApplied") & ""
                    lo_row("PayRef") = .Rows(i).Item("PayRef") & ""
                    lo_row("PayMethod") = .Rows(i).Item("PayMethod") & ""
                    lo_row("PayMemo") = .Rows(i).Item("PayMemo") & ""
                    lo_row("TransactionInvNum") = .Rows(i).Item("TransactionInvNum") & ""
                    lo_row("TransactionPayAmtApplied") = .Rows(i).Item("TransactionPayAmtApplied") & ""
                    ' "isVoid" still finds the IsVoid column because DataRow lookup by column name
                    ' falls back to a case-insensitive match.
                    lo_row("IsVoid") = .Rows(i).Item("isVoid") & ""
                    If Not IsDBNull(.Rows(i).Item("PayRetainer")) Then lo_row("PayRetainer") = .Rows(i).Item("PayRetainer") & ""

                    f_PayComboTable.Rows.Add(lo_row)
                Next i

            End With

            ' With chkProject unchecked, projects are filtered by client only when view-by is the
            ' client label and a client is typed. With it checked and view-by set to the project
            ' label, only Active or status-less projects are listed. With it checked and any other
            ' view-by, fs_Where(3) keeps whatever value it had from the last call.
            If chkProject.Checked = False Then
                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE (Project.EmployeeID = '" & ls_User & "') "
                Else
                    fs_Where(3) = "" 'Client in regular Filter is needed for SQL WHERE. - have to clear this from the last one for picking by project
                End If
                'filteres list of projects by client
                If cmbViewBy.Text = gs_Client_CusLabels(0) And Not (cmbClient.Text.Trim = "") Then
                    If fb_SelfOnly Then
                        fs_Where(3) = " WHERE (ClientID='" & ls_Client & "') AND (Project.EmployeeID = '" & ls_User & "') "
                    Else
                        fs_Where(3) = " WHERE ClientID='" & ls_Client & "'"
                    End If
                End If
            Else
                If cmbViewBy.Text = gs_Project_CusLabels(0) Then
                    If fb_SelfOnly Then
                        fs_Where(3) = " WHERE (ProjectStatus='Active' or ProjectStatus IS NULL) AND (Project.EmployeeID = '" & ls_User & "') "
                    Else
                        fs_Where(3) = " WHERE ProjectStatus='Active' or ProjectStatus IS NULL "
                    End If
                End If
            End If

            'Code if you wish to fill Projert based on client
            If Not f_dsCombos.Tables("Project") Is Nothing Then
                f_dsCombos.Tables("Project").Clear()
            End If

            ls_sql = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"

            ' Set the SelectCommand and fill the data set.
            lcmd_Command.CommandText = ls_sql
            f_daProject.SelectCommand = lcmd_Command
            ' The Project table was cleared above, so this Fill holds only projects matching the
            ' new filter.
            f_daProject.Fill(f_dsCombos, "Project")

            'Rebind the data for the tables
            cmbClient.DataSource = f_dsCombos.Tables("Client")
            ' Invoice is bound through its DefaultView, so any filter or sort set on that view
            ' also shapes cmbInv.
            cmbInv.DataSource = f_dsCombos.Tables("Invoice").DefaultView
            cmbProj.DataSource = f_dsCombos.Tables("Project")

        Catch excpt As Exception
            MessageBox.Show(excpt.Message & vbCrLf & "(" & excpt.StackTrace & ")" & vbCrLf, "Message")
        Finally
            lcmd_Command.Dispose()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The Use Retainer, Writeoff, Debit and Credit methods cannot be combined with Apply as
    ''' Retainer, so checking the box is undone, but only Use Retainer gets a message. Unchecking
    ''' raises this event again; that nested pass skips this block because the box is no longer
    ''' checked.
    ''' </summary>
    Private Sub chkRetainer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRetainer.CheckedChanged
        If (cmbMethod.Text = "Use Retainer" Or cmbMethod.Text = "Writeoff" Or _
        cmbMethod.Text = "Debit" Or cmbMethod.Text = "Credit") And _
        chkRetainer.CheckState = CheckState.Checked Then
            chkRetainer.CheckState = CheckState.Unchecked
            If cmbMethod.Text = "Use Retainer" Then
                MessageBox.Show("You cannot use 'Apply as Retainer' if the payment method is 'Use Retainer'", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' The grid ends up enabled whenever the retainer check is refused.
            gridP.Enabled = True
            Exit Sub
        End If

        ' While adding a payment, the grid is locked when the retainer box is checked and unlocked
        ' again when it is cleared.
        If fi_AddNew = TriState.True Then
            gridP.Enabled = Not chkRetainer.Checked
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the credit report link, and in add mode the link is always hidden.
    ''' </summary>
    Private Sub cmbMethod_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMethod.ValueChanged
        If fi_AddNew = TriState.True Then 'we are adding data, do not display
            lblCreditReport.Visible = False
            Exit Sub
        End If

        'Once a Payment record is created, the Payment Method drop down gets deactivated, since it can be selected.
        'For Credit Payments, we need to check the selected payment record from the grid.
        'So here, if no record is selected from the grid, we only check if the payment method is Credit.

        If cmbMethod.Text = String.Empty Then
            lblCreditReport.Visible = False
        Else
            ' The comparison trims and ignores case, so " credit " also shows the link. For other
            ' methods the link is hidden only when the kDelete tool is enabled, and otherwise its
            ' visibility is left as it was.
            If cmbMethod.Text.Trim.ToUpper = "CREDIT" Then
                lblCreditReport.Visible = True
            ElseIf TB.Tools("kDelete").SharedProps.Enabled Then  'User has delete rights for credit payments. Hide Credit Report for non-credit payments.
                lblCreditReport.Visible = False
            End If

            ' DoEvents lets pending window messages run so the label change is painted at once.
            Application.DoEvents()
        End If
    End Sub

    Private Sub cmbViewBy_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbViewBy.Enter
        ' Stores the view-by text in the shared fs_GotFocus field when the combo gains focus.
        fs_GotFocus = cmbViewBy.Text
    End Sub

    ''' <summary>
    ''' Typing P or p selects the project label, C or c selects the client label, and any other key
    ''' selects "Invoice", so typing x gives "Invoice". The constants are the character codes for
    ''' upper and lower case P and C.
    ''' </summary>
    Private Sub cmbViewBy_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbViewBy.KeyPress
        Const ci_Project As Short = 80
        Const ci_project2 As Short = 112
        Const ci_client As Short = 67
        Const ci_client2 As Short = 99
        Dim li_target As Short
        'The purpose of this function is to put a searchmode into combo boxes
        'When then user presses the key of first letter, it looks for exact match
        'and assigns value automatically.
        li_target = Asc(e.KeyChar)
        If (li_target = ci_Project) Or (li_target = ci_project2) Then
            cmbViewBy.Text = gs_Project_CusLabels(0)
        ElseIf (li_target = ci_client) Or (li_target = ci_client2) Then
            cmbViewBy.Text = gs_Client_CusLabels(0)
        Else
            cmbViewBy.Text = "Invoice"
        End If
        li_target = 0
        ' li_target has just been set to 0, so the key is always marked handled and the typed
        ' character is never inserted into the text.
        If li_target = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Before the menu opens, each menu tool copies the enabled state of its matching TB tool. The
    ''' Cancel and Delete branches come to the same result as copying directly, and Send to Excel
    ''' follows kPrint.
    ''' </summary>
    Private Sub tbrPayment_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles tbrPayment.BeforeToolDropdown
        If TB.Tools("kCancel").SharedProps.Enabled Then
            tbrPayment.Tools("Cancel").SharedProps.Enabled = TB.Tools("kCancel").SharedProps.Enabled
        Else
            tbrPayment.Tools("Cancel").SharedProps.Enabled = False
        End If

        If TB.Tools("kDelete").SharedProps.Enabled Then
            tbrPayment.Tools("Delete").SharedProps.Enabled = TB.Tools("kDelete").SharedProps.Enabled
        Else
            tbrPayment.Tools("Delete").SharedProps.Enabled = False
        End If

        tbrPayment.Tools("Save").SharedProps.Enabled = TB.Tools("kSave").SharedProps.Enabled
        tbrPayment.Tools("Refresh").SharedProps.Enabled = TB.Tools("kRefresh").SharedProps.Enabled
        tbrPayment.Tools("Print").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled
        tbrPayment.Tools("Send to Excel").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled
        tbrPayment.Tools("Send to QuickBooks").SharedProps.Enabled = TB.Tools("kQuickBooks").SharedProps.Enabled

    End Sub

    Private Sub tbrPayment_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrPayment.ToolClick
        Dim ls_MDIButtonPushed As String
        Dim ls_Navigate As String

        ' Menu clicks are routed by tool key, and a key with no matching Case does nothing.
        ls_MDIButtonPushed = e.Tool.Key
        Select Case ls_MDIButtonPushed
            Case "Delete"
                cmdDelete_Click()
            Case "New"
                cmdNew_Click()
            Case "Cancel"
                cmdCancel_Click()
            Case "Save"
                cmdUpdate_Click(False)
            Case "Refresh"
                cmdRefresh_Click(False)
            Case "Print"
                cmdPrint_Click()
            Case "Send to QuickBooks"
                cmdSentoQB_Click()
            Case "Search"
                gp_LoadSearchScreen("PAYMENT")
            Case "Send to Excel"
                ' gp_SendToExcel returns an empty string when there is nowhere to navigate, in
                ' which case the handler stops there.
                ls_Navigate = gp_SendToExcel(Me.gridP)
                If ls_Navigate = "" Then Exit Sub
                gp_Navigate(Me, ls_Navigate)
        End Select

    End Sub

    Private Sub lblCreditReport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCreditReport.LinkClicked
        fp_PrintCreditMemo()
    End Sub

    ''' <summary>
    ''' Without strPayID, the memo is printed for cmbPay's active row and only when the method text
    ''' is Credit. Passing strPayID skips both of those checks.
    ''' </summary>
    Private Sub fp_PrintCreditMemo(Optional strPayID As String = "")
        Dim ls_Report As String
        Dim ls_Selection As String
        Dim lva_Parm() As String 'Array of parameters
        Dim lva_SubParm() As String

        If IsNothing(cmbPay.ActiveRow) And strPayID = "" Then Exit Sub

        If cmbMethod.Text.Trim.ToUpper <> "CREDIT" And strPayID = "" Then
            MessageBox.Show("Payment must be of type Credit!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' From here on, any runtime error jumps to Proc_PrintError, which builds a message, clears
        ' the error with Resume and shows the message at Proc_PrintExit.
        On Error GoTo Proc_PrintError

        'Setting the report to run.
        ls_Report = "Payment\Credit Memo.rpt"

        If ls_Report = "" Then GoTo Proc_PrintDone

        ls_Report = gs_ReportDir & ls_Report

        If strPayID = "" Then
            ' The Crystal selection formula wraps the upper-cased PayID in braces inside quotes,
            ' so ab12 becomes {TransactionTable.PayID} = '{AB12}'.
            ls_Selection = "{TransactionTable.PayID} = '{" & UCase(cmbPay.ActiveRow.Cells("PayId").Text) & "}'"
        Else
            ls_Selection = "{TransactionTable.PayID} = '{" & UCase(strPayID) & "}'"
        End If

        'Initialize the parameter variable
        ReDim lva_Parm(0)
        ' One-element arrays with empty entries are passed for the report and subreport
        ' parameters.
        ReDim lva_SubParm(0)

        'Turn on the hourglass
        Cursor.Current = Cursors.WaitCursor

        'Verify and print the report
        gp_PrintReport("PV", ls_Report, ls_Selection, 0, lva_Parm, lva_SubParm, "", False, "", False)

        'Turn off the hourglass
        Cursor.Current = Cursors.Default

        Exit Sub

Proc_PrintError:
        Cursor.Current = Cursors.Default
        Dim ls_message As String
        ls_message = "An unknown Error occured while opening the data file in " & _
            "frm_ManInv fp_Print Procedure." & vbCrLf & " Please contact software " & _
            "vendor." & "  Error Num: " & Err.Number & ""
        ls_message = ls_message & " " & vbCrLf & ErrorToString(Err.Number)
        Resume Proc_PrintExit
Proc_PrintExit:
        MessageBox.Show(Me, ls_message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Cursor.Current = Cursors.Default
        Exit Sub
' Proc_PrintDone is reached only by the GoTo above and just restores the cursor.
Proc_PrintDone:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbMethod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMethod.KeyDown
        ' Key handling for the method drop-down is passed on to gp_ddkeyup along with this combo
        ' and the True flag.
        gp_ddkeyup(e, Me.cmbMethod, True)
    End Sub
End Class
