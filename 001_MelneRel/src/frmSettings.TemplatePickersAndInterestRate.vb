' Holds several settings-screen handlers. Row colours for a grid are picked and stored per form,
' and grid activation refreshes the grids. Closing the form saves its position and toolbar dock.
' Buttons pick default invoice or report templates, either through an invoice selection form or a
' file dialog that writes "folder\file" into a text box. A project-wide update writes interest
' rate and grace days into every Project row. The methods share the fs_ colour fields,
' gs_DefaultSelectedReport, the fInvSelSS form and the cnGlobal connection.
Imports System.Data.OleDb

Imports System.Windows.Forms.DialogResult
Imports System.IO
Imports System.Math
Imports System.Threading
Imports C1.Win.C1Spell
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid


Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the colour number in lblFG1 to gridSample1 and stores it in the per-form field for
    ''' the form selected in gridForms1. Active row 0 sets the normal row appearance and an
    ''' fs_CFEVEN field. Row 1 sets the alternate row appearance and an fs_CFODD field. Any other
    ''' row index changes nothing.
    ''' </summary>
    Private Sub fp_SetForeColor_C()

        ' With no active row in gridSample1, reading .ActiveRow.Index throws, and this method has
        ' no error handling of its own.
        With gridSample1
            Select Case .ActiveRow.Index
                Case 0
                    ' CInt throws InvalidCastException if the label text is not numeric, so
                    ' neither the grid nor the field is changed.
                    .DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = ColorTranslator.FromOle(CInt(lblFG1.Text))

                    ' Cases are tested in order and the first match wins. If a custom label from a
                    ' gs_*_CusLabels array equals a fixed name further down, such as "Reports",
                    ' the earlier branch gets the colour.
                    Select Case gridForms1.ActiveRow.Cells(0).Value
                        Case "Billing Review"
                            fs_CFEVENbillrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Billing Schedule"
                            fs_CFEVENbillsched_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Budget_Cuslabels(0)
                            fs_CFEVENbudget_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Client_CusLabels(0)
                            fs_CFEVENclient_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Employee_CusLabels(0)
                            fs_CFEVENemployee_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_ExpenseLog_CusLabels(0)
                            fs_CFEVENexpenselog_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Service Fee Schedule"
                            fs_CFEVENfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Expense Fee Schedule"
                            fs_CFEVENExpfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Grouping"
                            fs_CFEVENgrouping_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Invoice Review"
                            fs_CFEVENinvrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Manual Invoice"
                            fs_CFEVENmaninv_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Payment"
                            fs_CFEVENpayment_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Project_CusLabels(0)
                            fs_CFEVENproject_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Reports"
                            fs_CFEVENreports_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Find"
                            fs_CFEVENsearch_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_TimeEntry_CusLabels(0)
                            fs_CFEVENtimecard_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Vendor_CusLabels(0)
                            fs_CFEVENVendor_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        ' Matches the project custom label followed by " Control". This case is
                        ' separate from the plain project label above it.
                        Case gs_Project_CusLabels(0) & " Control"
                            fs_CFEVENPctrl_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Estimate_Cuslabels(0)
                            fs_CFEVENEstimate_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Timer"
                            fs_CFEVENTimer_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    End Select

                ' Same mapping as row 0, but it targets the alternate row appearance and the ODD
                ' fields, so each form keeps two independent row colours.
                Case 1
                    .DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = ColorTranslator.FromOle(CInt(lblFG1.Text))

                    Select Case gridForms1.ActiveRow.Cells(0).Value
                        Case "Billing Review"
                            fs_CFODDbillrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Billing Schedule"
                            fs_CFODDbillsched_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Budget_Cuslabels(0)
                            fs_CFODDbudget_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Client_CusLabels(0)
                            fs_CFODDclient_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Employee_CusLabels(0)
                            fs_CFODDemployee_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_ExpenseLog_CusLabels(0)
                            fs_CFODDexpenselog_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Service Fee Schedule"
                            fs_CFODDfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Expense Fee Schedule"
                            fs_CFODDExpfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Grouping"
                            fs_CFODDgrouping_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Invoice Review"
                            fs_CFODDinvrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Manual Invoice"
                            fs_CFODDmaninv_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Payment"
                            fs_CFODDpayment_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Project_CusLabels(0)
                            fs_CFODDproject_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Reports"
                            fs_CFODDreports_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Find"
                            fs_CFODDsearch_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_TimeEntry_CusLabels(0)
                            fs_CFODDtimecard_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Vendor_CusLabels(0)
                            fs_CFODDVendor_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Project_CusLabels(0) & " Control"
                            fs_CFODDPctrl_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case gs_Estimate_Cuslabels(0)
                            fs_CFODDEstimate_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                        Case "Timer"
                            fs_CFODDTimer_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    End Select

            End Select
        End With

    End Sub
    ''' <summary>
    ''' Activating a row in either grid triggers the same refresh. On Error Resume Next means a
    ''' failure inside fp_SetGrids never surfaces to the user.
    ''' </summary>
    Private Sub gridForms_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridForms.AfterRowActivate

        On Error Resume Next
        fp_SetGrids()

    End Sub
    Private Sub gridSample_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSample.AfterRowActivate

        On Error Resume Next
        fp_SetGrids()

    End Sub
    ''' <summary>
    ''' Records which form row was selected in gridForms when the sample grid gains focus. With no
    ''' active row in gridForms this line throws.
    ''' </summary>
    Private Sub gridSample_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSample.Enter

        fs_FormGotFocus = CStr(gridForms.ActiveRow.Cells(0).Value)
    End Sub
    ''' <summary>
    ''' Saves the window's Top and Left only in the Normal state, so minimized or maximized
    ''' coordinates are never persisted. The toolbar dock position is saved in every state.
    ''' DefInstance is cleared before Dispose so the next use builds a fresh instance.
    ''' </summary>
    Private Sub frmSettings_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.DoEvents()
        If WindowState = FormWindowState.Normal Then
            gf_SaveRegSetting("BQ90", Name, "Top", Top)
            gf_SaveRegSetting("BQ90", Name, "Left", Left)
        End If
        gf_SaveRegSetting("BQ90", Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Name)
        End If

        DefInstance = Nothing
        Dispose()
    End Sub

    ''' <summary>
    ''' Shared by ten buttons. gs_DefaultSelectedReport is cleared first, so a sender with no
    ''' matching case leaves it empty rather than stale from an earlier click.
    ''' </summary>
    Private Sub cmdDIFix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDIFix.Click, cmdDIHr.Click, cmdDIHNTE.Click, cmdDIMrk.Click, cmdDIOH.Click, cmdDIPr.Click, cmdDIRe.Click, cmdDIRNTE.Click, cmdDIMan.Click, cmdJoint.Click

        gs_DefaultSelectedReport = ""
        Try

            fInvSelSS = New frmInvSelection
            ' Sets gs_DefaultSelectedReport from the text box that belongs to the clicked button,
            ' before the selection form is shown.
            Call lp_makeDefaultChoice(sender)

            fInvSelSS.MdiParent = frmMain.DefInstance
            fInvSelSS.strCallingForm = "SETTINGS"
            ' The clicked button's name goes into Tag so the selection form can tell which
            ' template slot it was opened for.
            fInvSelSS.Tag = sender.Name

            ' Disables this settings form while the selection form is open as an MDI child.
            Enabled = False
            fInvSelSS.Text &= " - " & Text

            fInvSelSS.Show()

        Catch ex As Exception
            ' Any exception from building or showing the selection form is passed to
            ' gp_ExceptionHandler and not rethrown.
            gp_ExceptionHandler(ex, False, True)
        End Try


    End Sub
    ''' <summary>
    ''' Takes the text after the first backslash of the trimmed box text. For example,
    ''' "Invoices\Fixed.rpc" has IndexOf 8, so Substring(9) gives "Fixed.rpc". With no backslash,
    ''' IndexOf returns -1, so Substring(0) keeps the whole text. Only the first backslash counts,
    ''' so "a\b\c.rpt" yields "b\c.rpt".
    ''' </summary>
    Private Sub lp_makeDefaultChoice(ByVal sender As Object)


        ' sender is an Object, so .Name is resolved late-bound at run time.
        Select Case sender.Name
            Case "cmdDIFix"
                gs_DefaultSelectedReport = txtDIFix.Text.Trim.Substring(txtDIFix.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIHr"
                gs_DefaultSelectedReport = txtDIHr.Text.Trim.Substring(txtDIHr.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIHNTE"
                gs_DefaultSelectedReport = txtDIHNTE.Text.Trim.Substring(txtDIHNTE.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIMrk"
                gs_DefaultSelectedReport = txtDIMrk.Text.Trim.Substring(txtDIMrk.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIOH"
                gs_DefaultSelectedReport = txtDIOH.Text.Trim.Substring(txtDIOH.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIPr"
                gs_DefaultSelectedReport = txtDIPr.Text.Trim.Substring(txtDIPr.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIRe"
                gs_DefaultSelectedReport = txtDIRe.Text.Trim.Substring(txtDIRe.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIRNTE"
                gs_DefaultSelectedReport = txtDIRNTE.Text.Trim.Substring(txtDIRNTE.Text.Trim.IndexOf("\") + 1)
            Case "cmdDIMan"
                gs_DefaultSelectedReport = txtDIMan.Text.Trim.Substring(txtDIMan.Text.Trim.IndexOf("\") + 1)
            Case "cmdJoint"
                gs_DefaultSelectedReport = txtDIJoint.Text.Trim.Substring(txtDIJoint.Text.Trim.IndexOf("\") + 1)
        End Select
    End Sub
    ''' <summary>
    ''' Uses the main form's shared open-file dialog. defType 1 starts in gs_InvoiceDir with invoice
    ''' types listed first. Every other value starts in gs_ReportDir with the combined report and
    ''' invoice filter first. On OK the text box receives only the file's parent folder and name,
    ''' such as "Reports\Inv.rpc".
    ''' </summary>
    Private Sub fp_OpenFile(ByVal txtbox As System.Windows.Forms.TextBox, Optional ByVal defType As Integer = 0)

        ' Any error jumps to L0, which builds a message with the error number and text and then
        ' shows it.
        On Error GoTo L0

        Dim strInitdir As String
        Dim msgtext As String
        Dim strFilePath As String

        With frmMain.DefInstance.diaFileOpen

            Select Case defType
                Case 1

                    strInitdir = gs_InvoiceDir

                    .Filter = ("BillQuick Invoice Files (*.rpc;*.pdf)|*.rpc;*.pdf|" & "BillQuick Report Files (*.rpt) |*.rpt|" & "BillQuick Report and Invoice Files (*.rpt;*.rpc)|*.rpt;*.rpc |" & "All Files (*.*)|*.*")
                Case Else
                    strInitdir = gs_ReportDir
                    .Filter = ("BillQuick Report and Invoice Files (*.rpt;*.rpc)|*.rpt;*.rpc|" & "BillQuick Report Files (*.rpt)|*.rpt|" & "BillQuick Invoice Files (*.rpc)|*.rpc|" & "All Files (*.*)|*.*")
            End Select

            .InitialDirectory = strInitdir
            .Title = "Select Report File"

            ' The dialog refuses names that do not exist, so FileName always points at an existing
            ' file when OK is returned.
            .CheckFileExists = True
            .ShowReadOnly = False
            .Multiselect = False

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                strFilePath = IO.Path.GetDirectoryName(.FileName)
                ' InStrRev is 1-based while Substring is 0-based, so passing the position skips
                ' the backslash itself. For "C:\Data\Reports", the last backslash is at 8, and
                ' Substring(8) gives "Reports", to which "\" is appended.
                strFilePath = strFilePath.Substring(InStrRev(strFilePath, "\")) & "\"

                ' For "C:\Data\Reports\Inv.pdf", the last backslash is at 16, so Substring(16)
                ' gives "Inv.pdf".
                txtbox.Text = .FileName.Substring(InStrRev(.FileName, "\"))
                ' Replace is case-sensitive, so only a lowercase ".pdf" becomes ".rpc". The result
                ' has the same "folder\file" shape that lp_makeDefaultChoice later splits at the
                ' backslash.
                txtbox.Text = strFilePath & txtbox.Text.Replace(".pdf", ".rpc")
            End If

        End With
        Exit Sub
L0:
        msgtext = "An unknown Error occurred in fp_OpenFile." & vbLf
        msgtext = msgtext & " Please contact software vendor.  Error Num: " & Err.Number & ""
        msgtext = msgtext & " " & vbLf & ErrorToString()
        ' Resume L1 clears the pending error before the message box is shown.
        Resume L1
L1:
75:     MsgBox(msgtext)
    End Sub
    ''' <summary>
    ''' Each of these buttons passes its own text box with defType 0, so all of them use the report
    ''' directory and filter.
    ''' </summary>
    Private Sub cmdDSFix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSFix.Click
        Call fp_OpenFile(txtDSFix, 0)
    End Sub
    Private Sub cmdDSHr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSHr.Click
        Call fp_OpenFile(txtDSHr, 0)
    End Sub
    Private Sub cmdDSHNTE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSHNTE.Click
        Call fp_OpenFile(txtDSHNTE, 0)
    End Sub
    Private Sub cmdDSMrk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSMrk.Click
        Call fp_OpenFile(txtDSMrk, 0)
    End Sub
    Private Sub cmdDSOH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSOH.Click
        Call fp_OpenFile(txtDSOH, 0)
    End Sub
    Private Sub cmdDSPr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSPr.Click
        Call fp_OpenFile(txtDSPr, 0)
    End Sub
    Private Sub cmdDSRe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSRe.Click
        Call fp_OpenFile(txtDSRe, 0)
    End Sub
    Private Sub cmdDSRNTE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSRNTE.Click
        Call fp_OpenFile(txtDSRNTE, 0)
    End Sub
    Private Sub cmdDSMan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDSMan.Click
        Call fp_OpenFile(txtDSMan, 0)
    End Sub
    ''' <summary>
    ''' Writes the interest rate and grace days from the text boxes into Project rows after a Yes/No
    ''' confirmation. optApply2Blank limits the update to rows whose value is blank or zero.
    ''' Otherwise only rows with a value above zero are updated.
    ''' </summary>
    Private Sub cmdGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGo.Click
        Dim varResponse As Integer
        Dim varContinue As Integer
        Dim strMessage As String
        Dim varCase As Integer
        Dim strSQL As String

        ' Returns with a message when both boxes are blank, so the update needs at least one
        ' value.
        If Trim(txtIR.Text) = "" And Trim(txtIRDays.Text) = "" Then
            MessageBox.Show("Both Interest Rate and Grace days cannot be blank", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' varCase 1 means both values are filled, 2 means only the rate, and 3 means only the
        ' grace days.
        varCase = 1

        ' Not binds tighter than And here, so this reads as rate filled and days blank.
        If Not Trim(txtIR.Text) = "" And Trim(txtIRDays.Text) = "" Then
            varCase = 2
        End If

        If Trim(txtIR.Text) = "" And Not Trim(txtIRDays.Text) = "" Then
            varCase = 3
        End If

        If optApply2Blank.Checked = True Then

            Select Case varCase
                Case 1
                    strSQL = "UPDATE Project SET "
                    strSQL &= "Project.ProjectIRate = ?, "
                    ' CInt throws on non-numeric grace days while the SQL is being built, before
                    ' any confirmation is shown.
                    strSQL &= "Project.ProjectIRateDays = " & CInt(txtIRDays.Text) & " "
                    strSQL &= "WHERE (((Project.ProjectIRate) Is Null)) OR (((Project.ProjectIRate)=0));"
                Case 2
                    strSQL = "UPDATE Project SET "
                    strSQL &= "Project.ProjectIRate = ? "
                    strSQL &= "WHERE (((Project.ProjectIRate) Is Null)) OR (((Project.ProjectIRate)=0));"
                Case 3
                    strSQL = "UPDATE Project SET "
                    strSQL &= "Project.ProjectIRateDays = " & CInt(txtIRDays.Text) & " "
                    ' Grace-days-only updates filter on ProjectIRateDays, so rates are never
                    ' touched in this case.
                    strSQL &= "WHERE (((Project.ProjectIRateDays) Is Null)) OR (((Project.ProjectIRateDays)=0));"
            End Select

            strMessage = "You are about to set all blank and zero interest rate related " & vbNewLine
            strMessage &= "values to the values shown on this settings screen. Are you sure you" & vbNewLine
            strMessage &= "want to update your existing " & gs_Project_CusLabels(0) & " settings?" & vbNewLine & vbNewLine
            ' A No answer leaves varContinue at 0, so nothing is executed.
            varResponse = CInt((MessageBox.Show(strMessage, "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)))
            If varResponse = Windows.Forms.DialogResult.Yes Then
                varContinue = -1
            End If
        Else
            Select Case varCase
                Case 1
                    strSQL = "UPDATE Project SET "
                    strSQL &= "Project.ProjectIRate = ?, "
                    strSQL &= "Project.ProjectIRateDays = " & CInt(txtIRDays.Text) & " "
                    strSQL &= "WHERE (Project.ProjectIRate>0);"
                Case 2
                    strSQL = "UPDATE Project SET "
                    strSQL &= "Project.ProjectIRate = ? "
                    strSQL &= "WHERE (Project.ProjectIRate>0);"
                Case 3
                    strSQL = "UPDATE Project SET "
                    strSQL &= "Project.ProjectIRateDays = " & CInt(txtIRDays.Text) & " "
                    ' Only rows whose current grace days are above zero are overwritten, matching
                    ' the rate filter used in cases 1 and 2.
                    strSQL &= "WHERE (Project.ProjectIRateDays>0);"
            End Select
            strMessage = "You are about to set all non-zero interest rate related " & vbNewLine
            strMessage &= "values to the values shown on this settings screen. Are you sure" & vbNewLine
            strMessage &= "you want to update your existing " & gs_Project_CusLabels(0) & " settings?" & vbNewLine & vbNewLine
            varResponse = CInt((MessageBox.Show(strMessage, "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)))
            If varResponse = Windows.Forms.DialogResult.Yes Then
                varContinue = -1
            End If
        End If
        If varContinue = -1 Then
            ' Called with True before cnGlobal is handed to the command.
            Call gp_cnGlobal(True)

            Dim cmdSQL As New OleDb.OleDbCommand(strSQL, cnGlobal)
            ' Only cases 1 and 2 contain the "?" placeholder. OleDb binds placeholders by
            ' position, so the "@IRate" name is not what matches it. CDbl throws here, after
            ' confirmation, if the rate text is not numeric.
            If varCase <> 3 Then
                cmdSQL.Parameters.AddWithValue("@IRate", CDbl(Trim(txtIR.Text)))
            End If
            ' The update runs immediately, and the affected-row count it returns is ignored, so
            ' the success message appears even when no row matched.
            cmdSQL.ExecuteNonQuery()

            MessageBox.Show("Data updated successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Application.DoEvents()
            cmdSQL = Nothing

        End If
    End Sub

End Class
