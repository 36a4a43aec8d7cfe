' Shows a client's retainer activity on this form and acts on retainer invoices. fp_gridRHUsed
' fills the grid of invoices that drew on retainers, and fp_Retainers sums retainer payments and
' applications into the client, project and total labels. cmdRefresh_Click reloads both grids and
' the totals together. The payment toolbar treats only selected received rows with a blank
' TransactionPayAmtApplied cell as retainer invoices. For those rows it deletes, previews, exports
' to PDF, emails or attaches memos, and output runs through subPrnPDFEmail and then subPrintRetInv
' once per row.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.DateAndTime
Imports Infragistics.Win
Imports System.Drawing

Partial Public Class frmRetainerHistory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads gridRHUsed with invoices (TransactionInvNum other than '0') for the client in txtCliID
    ''' that have no payment or whose payment method is 'A'. When txtProjID is filled, the rows are
    ''' also limited to that project. The LEFT JOIN keeps invoices with no matching Payment row so
    ''' that the PayID Is Null test can pick them up.
    ''' </summary>
    Private Sub fp_gridRHUsed()
        'Purpose: To populate the details of Retainer History used grid

        Try

            Dim ldaGrid As OleDbDataAdapter
            Dim ldsGrid As DataSet
            Dim ls_ProjID As String
            Dim ls_ClientID As String
            Dim ls_sql As String

            ldsGrid = New DataSet
            gp_cnGlobal(True)
            ls_ProjID = txtProjID.Text.Trim
            ls_ClientID = txtCliID.Text.Trim
            ' With no project entered, the query covers all of the client's projects and also
            ' leaves out the PayID column that the project branch returns.
            If ls_ProjID = "" Then

                ls_sql = "SELECT TransactionTable.ProjectID, TransactionTable.TransactionInvNum, "
                ls_sql = ls_sql & "TransactionTable.InvoiceDate, TransactionTable.TransactionInvBillAmt, "
                ls_sql = ls_sql & "TransactionTable.InvRetainerAmtApplied "
                ls_sql = ls_sql & "FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
                ls_sql = ls_sql & "WHERE (TransactionTable.TransactionInvNum<>'0') "
                ls_sql = ls_sql & "AND (TransactionTable.ClientID=?) "
                ls_sql = ls_sql & "AND ((TransactionTable.PayID Is Null) OR (PayMethod='A')) "

                ' Limits the rows to the projects allowed for this user, except for the supervisor
                ' login, when security is off, or when fb_skipEmployeeControl is set. This
                ' restriction is added only in the client-wide branch.
                If Not fb_skipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    ls_sql += " AND (TransactionTable.ProjectID in ( " + GetEmployeeControlProjects() + "))"
                End If

            Else

                ls_sql = "SELECT TransactionTable.ProjectID, TransactionTable.TransactionInvNum, "
                ls_sql = ls_sql & "TransactionTable.InvoiceDate, TransactionTable.TransactionInvBillAmt, "
                ls_sql = ls_sql & "TransactionTable.InvRetainerAmtApplied, TransactionTable.PayID "
                ls_sql = ls_sql & "FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
                ls_sql = ls_sql & "WHERE (TransactionTable.TransactionInvNum<>'0') "

                ' OleDb binds ? markers by position, so ClientID must be the first parameter added
                ' and ProjectID the second, matching their order in this WHERE clause.
                ls_sql = ls_sql & "AND (TransactionTable.ClientID=?) AND (TransactionTable.ProjectID=?) "
                ls_sql = ls_sql & "AND ((TransactionTable.PayID Is Null) OR (PayMethod='A'));"

            End If

            ldaGrid = New OleDbDataAdapter(ls_sql, cnGlobal)
            ldaGrid.SelectCommand.Parameters.AddWithValue("@ClientID", ls_ClientID)
            If ls_ProjID <> "" Then
                ldaGrid.SelectCommand.Parameters.AddWithValue("@ProjectID", ls_ProjID)
            End If
            ' The table is named "RetUsed" so it can be read back by name and bound to the grid.
            ldaGrid.Fill(ldsGrid, "RetUsed")
            gridRHUsed.DataSource = ldsGrid.Tables("RetUsed")
            gridRHUsed.Refresh()

        Catch exc As Exception
            gp_ExceptionHandler(exc, False, True)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' The order matters for the display only in that both grids and then the totals labels are
    ''' rebuilt from the current txtCliID and txtProjID values.
    ''' </summary>
    Private Sub cmdRefresh_Click()
        'Needed to reflect the changes after a payment calculation
        'Purpose: Update the grid with the client name and details

        fp_gridRHReceived()
        fp_gridRHUsed()
        fp_Retainers()

    End Sub

    ''' <summary>
    ''' Computes the retainer figures in four scalar queries on one command object and writes them
    ''' to labels. A DBNull sum, which means no matching rows, becomes 0. Example: client retainer
    ''' paid 500 and applied 200 gives 300 available. Project paid 100 and applied 150 gives -50,
    ''' which is clamped to 0, so the total retainer shows 300 + 0 = 300.
    ''' </summary>
    Public Function fp_Retainers() As Boolean
        ' Rows stored under this literal ProjectID hold retainers paid at client level rather than
        ' against a real project.
        Const ms_Krk_Projectid As String = "{CLIENT RETAINER}"

        Dim lcmd As OleDbCommand
        Dim ls_sql As String
        Dim ls_proj As String
        Dim ls_cli As String

        'Check ClientID And ProjectID

        ls_proj = txtProjID.Text.Trim
        ls_cli = txtCliID.Text.Trim

        Try
            Dim ld_RetAmt As Double
            Dim ld_CliRetAmt As Double
            Dim ld_ProjRetAmt As Double
            Dim ld_ProjRetAmtAvl As Double
            Dim ld_ProjRetPaid As Double
            Dim ld_CliRetPaid As Double
            Dim ld_CliRetApp As Double

            'calculate Client Retainer
            ls_sql = "SELECT SUM(TransactionTable.TransactionPayAmtApplied) "
            ' Payment rows are the ones with TransactionInvNum '0'. This first sum covers
            ' client-level retainer payments only.
            ls_sql = ls_sql & "FROM TransactionTable WHERE "
            ls_sql = ls_sql & "((TransactionTable.ProjectID='" & ms_Krk_Projectid & "') "
            ls_sql = ls_sql & "AND ((TransactionTable.ClientID=?)) "
            ls_sql = ls_sql & "AND (TransactionTable.TransactionInvNum = '0'));"

            lcmd = New OleDbCommand(ls_sql, cnGlobal)
            lcmd.Parameters.AddWithValue("@ClientID", ls_cli)
            ' ExecuteScalar runs once for the DBNull test and again for the value, so each figure
            ' is queried twice. The same pattern repeats for the other three sums.
            If Not IsDBNull(lcmd.ExecuteScalar) Then
                ld_CliRetPaid = CDbl(lcmd.ExecuteScalar)
            Else
                ld_CliRetPaid = CDec(0)
            End If

            lblCliRetPaid.Text = FormatCurrency(ld_CliRetPaid, DecimalPlaces)

            ls_sql = "SELECT SUM(TransactionTable.CRA) "
            ls_sql = ls_sql & "FROM TransactionTable WHERE "
            ls_sql = ls_sql & " ((TransactionTable.ClientID=?));"

            ' Parameters are not cleared here, so the @ClientID added for the first query still
            ' binds to this query's single marker.
            lcmd.CommandText = ls_sql
            If Not IsDBNull(lcmd.ExecuteScalar) Then
                ld_CliRetApp = CDbl(lcmd.ExecuteScalar)
            Else
                ld_CliRetApp = CDec(0)
            End If

            txtCRetApp.Text = FormatCurrency(ld_CliRetApp, DecimalPlaces)

            ' The available client retainer is not clamped, unlike the project figure, so it shows
            ' negative when more has been applied than paid.
            ld_RetAmt = ld_CliRetPaid - ld_CliRetApp
            lblClientRetAvail.Text = FormatCurrency(ld_RetAmt, DecimalPlaces)


            ls_sql = "SELECT SUM(TransactionTable.TransactionPayAmtApplied) "
            ls_sql = ls_sql & "FROM TransactionTable WHERE "

            ' With a project entered, retainer payments for that project alone are summed.
            ' Otherwise all of the client's project-level payments are summed, and the
            ' client-level pseudo project is left out so it is not counted twice.
            If ls_proj <> "" Then
                ls_sql = ls_sql & "(TransactionTable.ProjectID=?) AND "
            Else
                ls_sql = ls_sql & "(TransactionTable.ClientID=?) AND "
                ls_sql = ls_sql & "(TransactionTable.ProjectID <> '" & ms_Krk_Projectid & "') AND "
            End If

            ls_sql = ls_sql & " (TransactionTable.TransactionInvNum='0');"


            lcmd.CommandText = ls_sql
            ' The parameter list is rebuilt because this query's single marker is ProjectID or
            ' ClientID depending on the branch.
            lcmd.Parameters.Clear()
            If ls_proj <> "" Then
                lcmd.Parameters.AddWithValue("@ProjectID", ls_proj)
            Else
                lcmd.Parameters.AddWithValue("@ClientID", ls_cli)
            End If
            If Not IsDBNull(lcmd.ExecuteScalar) Then
                ld_ProjRetPaid = CDbl(lcmd.ExecuteScalar)
            Else
                ld_ProjRetPaid = CDec(0)
            End If

            ' Sums the PRA column over rows that applied any retainer amount. Parameters are left
            ' as set above, so the marker added next binds to the same ProjectID or ClientID
            ' value.
            ls_sql = "SELECT Sum(TransactionTable.PRA) "
            ls_sql = ls_sql & "AS RetAmtApplied From TransactionTable "
            ls_sql = ls_sql & "WHERE (TransactionTable.InvRetainerAmtApplied <> 0) "

            If ls_proj <> "" Then
                ls_sql = ls_sql & " AND (TransactionTable.ProjectID= ?)"
            Else
                ls_sql = ls_sql & " AND (TransactionTable.ClientID= ?)"
            End If

            ls_sql = ls_sql & ";"
            lcmd.CommandText = ls_sql
            If Not IsDBNull(lcmd.ExecuteScalar) Then
                ld_ProjRetAmt = CDbl(lcmd.ExecuteScalar)
            Else
                ld_ProjRetAmt = CDec(0)
            End If

            ' A project cannot show a negative available retainer, so any excess of applied over
            ' paid is reported as 0 available.
            ld_ProjRetAmtAvl = ld_ProjRetPaid - ld_ProjRetAmt
            If ld_ProjRetPaid < ld_ProjRetAmt Then
                ld_ProjRetAmtAvl = CDec(0)
            End If

            lblProjRetPaid.Text = FormatCurrency(ld_ProjRetPaid, DecimalPlaces)
            lblPRetApp.Text = FormatCurrency(ld_ProjRetAmt, DecimalPlaces)
            lblProjRetAvail.Text = FormatCurrency(ld_ProjRetAmtAvl, DecimalPlaces)
            ' The total adds the client figure, which may be negative, to the clamped project
            ' figure.
            lblTotalRetainer.Text = FormatCurrency(ld_RetAmt + ld_ProjRetAmtAvl, DecimalPlaces)

        Catch exc As Exception
            gp_ExceptionHandler(exc, False, True)
        Finally
            ' lcmd is only disposed when it was created, so a failure before the first query does
            ' not lead to a second error here.
            If Not lcmd Is Nothing Then lcmd.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Clears the client selection text box and unselects every row of gridClientID.
    ''' </summary>
    Private Sub cmdDeselectAll_Click()
        Dim I As Integer

        txtClientIDSel.Text = ""
        With gridClientID

            ' BeginUpdate and EndUpdate hold off repainting so the grid redraws once rather than
            ' once per row.
            .BeginUpdate()
            For I = 0 To .Rows.Count - 1
                .Rows(I).Selected = False
            Next I
            .EndUpdate()
        End With

    End Sub

    Private Sub TBFilter_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBFilter.ToolClick
        Dim ls_toolName As String
        ls_toolName = e.Tool.Key

        Select Case ls_toolName
            Case "kAutoFit"

                ' kAutoFit is a state button, so its Checked value after the click decides whether
                ' the columns are stretched to fill the grid or keep their own widths.
                If CType(Me.TBFilter.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    Me.gridClientID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    Me.gridClientID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If

            Case "kClearAll"
                cmdDeselectAll_Click()
        End Select
    End Sub
    ''' <summary>
    ''' Opens the help menu at a fixed offset of (3, 15) relative to the link label when the mouse
    ''' is pressed on it.
    ''' </summary>
    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        cmnuHowDoI.Show(llblHowDoI, New Point(3, 15)) 'Replacement of contextmenu

    End Sub
    Private Sub mnuHowDoI1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click, mnuHowDoI2.Click, mnuHowDoI3.Click
        Dim ls_event As Short = 0
        Dim ls_text As String

        ls_text = CType(sender, MenuItem).Text

        ' Each of the three menu items shares this handler and is told apart by its caption. An
        ' unmatched caption leaves the number at 0.
        If ls_text = "Apply Filters" Then
            'For coding
            ls_event = 145
        ElseIf ls_text = "Select Multiple Items" Then
            'For coding
            ls_event = 144
        ElseIf ls_text = "Use Grids" Then
            'For coding
            ls_event = 143
        End If

        ' Any failure while showing help is ignored, so the form keeps running.
        Try
            gp_ShowHelp(ls_event, Me)
        Catch exc As Exception
            'Do nothing
        End Try
    End Sub
    Private Sub btnRetInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetInvoice.Click

        ' With exactly one paid user the feature is refused and the retainer billing form is not
        ' opened.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
        Else
            ' Passes a project to the retainer billing form through gs_ProjectSelectedForRI. A
            ' child row uses the project in txtProjID, and a parent row uses its first child's
            ' ProjectID. If there is no active row, the exception is swallowed and the value stays
            ' empty.
            gs_ProjectSelectedForRI = ""
            Try
                If gridClient.ActiveRow.HasParent Then
                    gs_ProjectSelectedForRI = txtProjID.Text.Trim
                ElseIf gridClient.ActiveRow.HasChild Then
                    gs_ProjectSelectedForRI = gridClient.ActiveRow.ChildBands(0).Rows(0).Cells("ProjectID").Value
                Else
                    gs_ProjectSelectedForRI = ""
                End If
            Catch ex As Exception
                'Do nothing
            End Try
            ' The shared instance is opened as an MDI child of the main form, so repeated clicks
            ' show the same window.
            frmRetainerBilling.DefInstance.MdiParent = frmMain.DefInstance
            frmRetainerBilling.DefInstance.Show()
        End If
    End Sub
    ''' <summary>
    ''' Checks the payment grid selection first and then carries out the toolbar action. Each action
    ''' works only on selected rows whose TransactionPayAmtApplied cell is blank, which are taken to
    ''' be retainer invoices that have not been applied.
    ''' </summary>
    Private Sub TBPayment_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBPayment.ToolClick
        Dim i As Integer
        Dim j As Integer
        Dim ls_toolName As String
        Dim blnPayEntered As Boolean = True

        'Check whether the payments has been applied for the selected item
        If Me.gridRHReceived.Selected.Rows.Count > 0 Then
            ' blnPayEntered ends up False as soon as any selected row has a blank applied amount.
            For i = 0 To Me.gridRHReceived.Selected.Rows.Count - 1
                If Me.gridRHReceived.Selected.Rows(i).Cells("TransactionPayAmtApplied").Text.Trim = "" Then
                    blnPayEntered = False
                    Exit For
                End If
            Next
        End If
        ' When no usable row is selected but an active row exists, that row is selected and the
        ' check passes. If the active row has an applied amount, the actions below then skip it.
        If blnPayEntered = True Then
            If Not Me.gridRHReceived.ActiveRow Is Nothing Then
                Me.gridRHReceived.ActiveRow.Selected = True
                blnPayEntered = False
            End If
        End If
        ' The message appears only when there is no usable selection and no active row. An example
        ' is two selected rows that both have applied amounts and no active row.
        If blnPayEntered = True Then
            MessageBox.Show("Please select at least one Retainer Invoice.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ls_toolName = e.Tool.Key

        Select Case ls_toolName
            Case "kDelete"
                ' The default button is No, so pressing Enter does not delete.
                If MessageBox.Show("Are you sure you want to delete the selected Retainer Invoice(s)?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    For j = 0 To Me.gridRHReceived.Selected.Rows.Count - 1
                        If Me.gridRHReceived.Selected.Rows(j).Cells("TransactionPayAmtApplied").Text.Trim = "" Then
                            ' The GUID literal differs by provider. SQL takes a quoted braced
                            ' string, and the other provider takes the {guid {...}} form.
                            If gs_DataProvider = "SQL" Then
                                gf_ExecuteQueryScalar("DELETE from RetainerHistory where TransactionID = '{" & Me.gridRHReceived.Selected.Rows(j).Cells("TransactionID").Text.Trim & "}';", cnGlobal)
                            Else
                                gf_ExecuteQueryScalar("DELETE from RetainerHistory where TransactionID = {guid {" & Me.gridRHReceived.Selected.Rows(j).Cells("TransactionID").Text.Trim & "}};", cnGlobal)
                            End If
                            ' Each deletion is logged with the user, the screen, the action and
                            ' the invoice's PayDate, joined by "~" separators with Chr(246)
                            ' between them.
                            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Retainer History" & "~" & Chr(246) & "~" & "Delete" & "~" & Chr(246) & "~" & "Retainer Invoice - Dt:" & Me.gridRHReceived.Selected.Rows(j).Cells("PayDate").Text.Trim)

                        End If
                    Next
                    ' The received grid is reloaded once after all deletions, because reloading
                    ' inside the loop would change the Selected collection while it is being
                    ' walked.
                    fp_gridRHReceived()
                End If

            Case "kPrint"
                subPrnPDFEmail("PV")
            Case "kEmail"
                subPrnPDFEmail("EMAIL")
            Case "kPDF"
                subPrnPDFEmail("PDF")
            Case "kMemo"
                Dim ls_retTransID As String
                Dim k As Integer
                ls_retTransID = ""
                ' Builds a comma-separated list of quoted, braced transaction IDs. For example,
                ' two rows give '{a}','{b}' after the trailing comma is cut off.
                For k = 0 To Me.gridRHReceived.Selected.Rows.Count - 1
                    If Me.gridRHReceived.Selected.Rows(k).Cells("TransactionPayAmtApplied").Text.Trim = "" Then
                        ls_retTransID = ls_retTransID & "'{" & Me.gridRHReceived.Selected.Rows(k).Cells("TransactionID").Text.Trim & "}',"
                    End If
                Next k
                If ls_retTransID <> "" Then
                    ' gl_TransID and gs_MemoCall are set before the memo form is shown so it can
                    ' read which transactions it is working on and who called it.
                    gl_TransID = ls_retTransID.Substring(0, (ls_retTransID.Length) - 1)
                    gs_MemoCall = "RETHIS"
                    frmTimeCardMemo.DefInstance.Show()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Asks for a report layout and, for email, for an address, then sends each selected unapplied
    ''' row to subPrintRetInv. An empty gs_SelectedRptPath after the dialog means no report was
    ''' chosen, and nothing is produced.
    ''' </summary>
    Private Sub subPrnPDFEmail(ByVal strOp As String)
        'prints, PDF and Emails Retainer Invoices
        Dim objSelectReport As New frmSelectReport
        With objSelectReport
            .fs_CallingForm = "FRMRETAINERBILLING"
            ' PDF and email switch the report dialog into OK/Cancel mode, while print preview
            ' keeps its default buttons.
            If strOp.ToUpper = "PDF" Or strOp.ToUpper = "EMAIL" Then
                .OkCancel = True
            End If
            .ShowDialog()
        End With
        objSelectReport = Nothing
        Dim ls_emailAddr As String
        Dim ldr As OleDbDataReader
        Dim lcmd As OleDbCommand
        Dim ls_sql As String
        Dim lb_dialogResult As System.Windows.Forms.DialogResult
        Dim objEmail As frmEmail
        Dim I As Integer
        Dim ls_Client As String
        Dim ls_addr As String
        Dim J As Integer

        If gs_SelectedRptPath = "" Then
            Exit Sub
        End If

        ls_emailAddr = ""

        ' When the user declines to edit the body, gb_EmailChange is set False and lb_dialogResult
        ' keeps its default value, so the cancel check below only takes effect after the email
        ' dialog was shown.
        If strOp.ToUpper = "EMAIL" Then
            If MessageBox.Show("Would you like to change the body of the Email for the selected Invoices?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                'Call the form to set the Email Properties
                objEmail = New frmEmail
                With objEmail
                    ' The email dialog's top is placed at the form's vertical middle, and the
                    ' dialog is centred horizontally on the form.
                    .dialogTop = CInt(Me.Top + (Me.Height / 2))
                    .dialogLeft = CInt(Me.Left + (Me.Width / 2 - .Width / 2))
                    lb_dialogResult = .ShowDialog(Me)
                End With
                objEmail = Nothing

            Else
                gb_EmailChange = False
            End If

            If lb_dialogResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            'get first selected client
            With Me.gridRHReceived
                ' Only the first qualifying row's client is used to look up the address, and that
                ' one address is then used for every invoice sent.
                For I = 0 To .Selected.Rows.Count - 1
                    If .Selected.Rows(I).Cells("TransactionPayAmtApplied").Text.Trim = "" Then
                        ls_Client = .Selected.Rows(I).Cells("ClientID").Text.Trim
                        Exit For
                    End If
                Next I
            End With

            ' A missing or null ClientEmail leaves the address empty, which leads to the prompt
            ' below.
            ls_sql = "SELECT ClientEmail FROM Client WHERE ClientID=?"
            'Get the details for the selected Project
            lcmd = New OleDbCommand(ls_sql, cnGlobal)
            lcmd.Parameters.AddWithValue("@ClientID", ls_Client & "")
            ldr = lcmd.ExecuteReader()
            If ldr.Read() Then
                ls_emailAddr = ldr("ClientEmail") & ""
            End If
            ldr.Close()
            ' The user may type an address for this run only. A blank entry or a No answer ends
            ' the email run before anything is sent.
            If ls_emailAddr = "" Then

                ls_addr = "There is no email address specified for" & Chr(10)
                ls_addr = ls_addr & gs_Client_CusLabels(0) & " ID '" & ls_Client & "'." & Chr(10) & Chr(10)
                ls_addr = ls_addr & "Would you like to specify the email address" & Chr(10)
                ls_addr = ls_addr & "for this " & gs_Client_CusLabels(0) & "?" & Chr(10) & Chr(10)

                If MessageBox.Show(ls_addr, "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ls_addr = "Please enter the email address for " & gs_Client_CusLabels(0) & " ID '" & ls_Client & "'" & Chr(10)
                    ls_addr = ls_addr & "Leave blank to cancel the emailing of Retainer Invoice." & Chr(10)
                    ls_emailAddr = InputBox(ls_addr, "Enter email address")
                    If ls_emailAddr.Trim = "" Then
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

            End If
        End If 'If strOp.ToUpper = "EMAIL" Then

        'Now loop through the invoices and spit them out
        With Me.gridRHReceived
            ' Print preview, PDF and email each go row by row, so one report is produced per
            ' retainer invoice.
            For J = 0 To .Selected.Rows.Count - 1
                If .Selected.Rows(J).Cells("TransactionPayAmtApplied").Text.Trim = "" Then
                    subPrintRetInv(strOp, gs_SelectedRptPath, .Selected.Rows(J).Cells("ProjectID").Text.Trim, .Selected.Rows(J).Cells("ClientID").Text.Trim, .Selected.Rows(J).Cells("PayDate").Text.Trim, .Selected.Rows(J).Cells("TransactionInvBillAmt").Text.Trim, .Selected.Rows(J).Cells("TransactionMemo").Text.Trim, ls_emailAddr)
                End If
            Next J
        End With

    End Sub
    ''' <summary>
    ''' Runs the chosen report for one retainer invoice, filtered to its project. Amount, date and
    ''' memo are passed as report formula values, and the output is sent to preview, a PDF file or
    ''' email according to strOp.
    ''' </summary>
    Private Sub subPrintRetInv(ByVal strOp As String, ByVal strRptFile As String, ByVal strProjectID As String, ByVal strClientID As String, ByVal strPayDate As String, ByVal strRetAmt As String, ByVal strMemo As String, ByVal strEmail As String)
        Dim ls_selFormula As String
        Dim lsa_formulaFields() As String
        Dim lsa_formulaValues() As String
        Dim ld_PayDate As DateTime
        Dim lcmd As OleDbCommand
        Dim ldr As OleDbDataReader
        Dim lRepItems As RepItems

        Try
            '-Sets the selection formula for the filter.
            ls_selFormula = "{Project.ProjectID} = '" & strProjectID & "'"

            ' The arrays hold three entries, indexes 0 to 2, one for each formula field name and
            ' the matching formula text.
            ReDim lsa_formulaFields(2)
            ReDim lsa_formulaValues(2)
            lsa_formulaFields(0) = "retainer_amount_due"
            ' The amount goes into the report as a currency conversion of the quoted grid text,
            ' and the date as Date(yyyy,MM,dd) built from PayDate.
            lsa_formulaValues(0) = "CCur(""" & strRetAmt & """)"

            lsa_formulaFields(1) = "InvDate"
            lsa_formulaValues(1) = "Date(" & Format(CDate(strPayDate), "yyyy,MM,dd") & ")"

            lsa_formulaFields(2) = "RetInvMemo"
            ' The memo is stored as RTF, so a RichTextBox turns it into plain text. Line feeds are
            ' then removed and single quotes doubled so the text fits inside a single-quoted
            ' formula string. For example, it's becomes 'it''s'.
            Dim rtb As New System.Windows.Forms.RichTextBox
            rtb.Rtf = strMemo
            rtb.Text = rtb.Text.Replace(vbLf, "")
            rtb.Text = rtb.Text.Replace("'", "''")
            lsa_formulaValues(2) = "'" & rtb.Text & "'"

            ' The wait cursor stays on until the Finally block puts the default cursor back, even
            ' when the report fails.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Select Case strOp.ToUpper
                Case "PV"
                    gp_PrintReport("PV", strRptFile, ls_selFormula, 3, lsa_formulaFields, lsa_formulaValues, "", False, "", False)

                Case "PDF"
                    Dim ls_folder As String
                    Dim ls_filename As String
                    Dim ls_sql As String

                    ' Without a saved folder preference, files go to the PDFFiles folder under
                    ' AppPath. With one, the project and client details are loaded into lRepItems
                    ' so gf_funGetPath can resolve the folder, which is created if missing.
                    ls_folder = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "FOLDER_LOC") & ""
                    If ls_folder = "" Then
                        ls_folder = AppPath & "\PDFFiles"
                    Else
                        ls_sql = "SELECT ProjectCode, ProjectName, EmployeeID FROM Project WHERE ProjectID = ?;"
                        lcmd = New OleDbCommand(ls_sql, cnGlobal)
                        lcmd.Parameters.AddWithValue("@ProjectID", strProjectID)
                        ldr = lcmd.ExecuteReader()
                        If ldr.Read() Then
                            lRepItems.ProjectID = strProjectID
                            lRepItems.ProjectCode = ldr("ProjectCode")
                            lRepItems.ProjectName = ldr("ProjectName")
                            lRepItems.ProjectManager = ldr("EmployeeID")
                        End If
                        ldr.Close()

                        ls_sql = "SELECT ClientFName, ClientLName, ClientCompany FROM Client WHERE ClientID = ?;"
                        lcmd.CommandText = ls_sql
                        lcmd.Parameters.Clear()
                        lcmd.Parameters.AddWithValue("@ClientID", strClientID)
                        ldr = lcmd.ExecuteReader()
                        If ldr.Read() Then
                            lRepItems.ClientID = strClientID
                            ' A null first or last name becomes empty, so a missing first name
                            ' still leaves the leading space before the last name.
                            lRepItems.ClientName = IIf(IsDBNull(ldr("ClientFName")), "", ldr("ClientFName")) & " " & IIf(IsDBNull(ldr("ClientLName")), "", ldr("ClientLName"))
                            lRepItems.ClientCompany = IIf(IsDBNull(ldr("ClientCompany")), "", ldr("ClientCompany"))
                        End If
                        ldr.Close()

                        ls_folder = gf_funGetPath(ls_folder, lRepItems)
                        If Not System.IO.Directory.Exists(ls_folder) Then
                            System.IO.Directory.CreateDirectory(ls_folder)
                        End If

                    End If

                    ld_PayDate = Convert.ToDateTime(strPayDate)
                    ' Colons are removed because Windows file names cannot contain them. Month and
                    ' day are padded to two digits, so month 1, day 12 gives "0112" followed by the year.
                    ls_filename = ls_folder & "\Proj-" & strProjectID.Replace(":", "") & "-" & ld_PayDate.Month.ToString("00") & ld_PayDate.Day.ToString("00") & Convert.ToString(ld_PayDate.Year) & ".PDF"
                    gp_PrintReport("PDF", strRptFile, ls_selFormula, 3, lsa_formulaFields, lsa_formulaValues, ls_filename, False, "", False)

                Case "EMAIL"
                    Dim ls_body As String

                    ' For email, the address, the project line and the body are packed into one
                    ' tab-separated string. It is passed in the same argument that holds the file
                    ' name for PDF. The custom body is used only when the email dialog set
                    ' gb_EmailChange.
                    ls_body = strEmail & Chr(9) & Chr(9) & "Invoice for Project ID " & strProjectID & Chr(9)
                    If gb_EmailChange Then
                        ls_body = ls_body & gs_EmailBody
                    Else
                        ls_body = ls_body & "Please pay the attached Retainer Invoice. Thank You"
                    End If

                    gp_PrintReport("EMAIL", strRptFile, ls_selFormula, 3, lsa_formulaFields, lsa_formulaValues, ls_body, False, "", False)

            End Select

        Catch exc As Exception
            gp_ExceptionHandler(exc, False, True)
        Finally
            ' The cursor is reset here so an error in any branch cannot leave the wait cursor
            ' showing.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
