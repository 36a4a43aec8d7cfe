Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Namespace LinkSync

''' <summary>
''' The sync settings of an accounting link, built into the form that shows them: the program's
''' company file, and per record type whether it is sent, got, and whether a record already there
''' is overwritten. OK saves them to BQSTable (Section_Key) and closes the form.
''' </summary>
Friend Class clsSettingsView
    ''' <summary>
    ''' Builds the settings controls into a form that the caller supplies, loads the current values
    ''' from BQSTable as soon as it is built, and on OK writes them back and closes that form with
    ''' DialogResult.OK. Each grid row stands for one record type: its caption is shown, its type
    ''' key sits in the row's Tag, and its three ticks map to the Section_Type_SEND_DONOT,
    ''' Section_Type_GET_DONOT and Section_Type_OVERWRITE settings. Cancel and the Esc key close the
    ''' form through its DialogResult without saving.
    ''' </summary>
    Friend ReadOnly txtFile As New TextBox
    Friend ReadOnly grdTypes As New DataGridView
    Friend WithEvents cmdOK As New Button
    Private WithEvents cmdBrowse As New Button
    Private ReadOnly mo_Form As Form
    Private ReadOnly ms_ConnectString, ms_Section, ms_FileKey, ms_Filter As String
    Private ReadOnly ms_Types() As String

    Friend Sub New(ByVal pForm As Form, ByVal pCaption As String, ByVal pConnectString As String, ByVal pSection As String, ByVal pFileKey As String, ByVal pFilter As String, ByVal pTypes() As String)
        mo_Form = pForm : ms_ConnectString = pConnectString : ms_Section = pSection
        ms_FileKey = pFileKey : ms_Filter = pFilter : ms_Types = pTypes

        Dim lblFile As New Label With {.Text = "Company file:", .Location = New Point(10, 14), .AutoSize = True}
        txtFile.SetBounds(100, 10, 330, 20)
        cmdBrowse.Text = "..." : cmdBrowse.SetBounds(436, 9, 30, 22)
        grdTypes.SetBounds(10, 40, 456, 280)
        grdTypes.AllowUserToAddRows = False
        grdTypes.RowHeadersVisible = False
        ' Column order matters, because SaveSettings reads the ticks by index: 1 is Send, 2 is Get
        ' and 3 is Overwrite.
        grdTypes.Columns.Add("Type", "Record")
        grdTypes.Columns(0).ReadOnly = True
        For Each ls_Column As String In New String() {"Send", "Get", "Overwrite"}
            grdTypes.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = ls_Column, .HeaderText = ls_Column})
        Next
        cmdOK.Text = "OK" : cmdOK.SetBounds(310, 330, 75, 25)
        Dim cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        cmdCancel.SetBounds(391, 330, 75, 25)
        With pForm
            .Text = pCaption
            .ClientSize = New Size(476, 365)
            .FormBorderStyle = FormBorderStyle.FixedDialog
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False : .MinimizeBox = False
            .Controls.AddRange(New Control() {lblFile, txtFile, cmdBrowse, grdTypes, cmdOK, cmdCancel})
            .AcceptButton = cmdOK : .CancelButton = cmdCancel
        End With
        ' Called last, once the grid's columns exist for the rows it adds.
        LoadSettings()
    End Sub

    Private Sub LoadSettings()
        Using cn As New OleDbConnection(ms_ConnectString)
            cn.Open()
            txtFile.Text = gf_GetSettings(ms_Section, ms_FileKey, cn, "")
            grdTypes.Rows.Clear()
            For Each ls_Type As String In ms_Types
                ' Send and Get are stored negated: an unset key reads "False", so a type is sent
                ' and got unless told not to, while Overwrite is ticked unless it is set to
                ' something other than "True". The Tag keeps the type key because the caption
                ' cannot be turned back into it.
                grdTypes.Rows(grdTypes.Rows.Add(lf_Caption(ls_Type), gf_GetSettings(ms_Section, ls_Type & "_SEND_DONOT", cn, "False") <> "True", _
                    gf_GetSettings(ms_Section, ls_Type & "_GET_DONOT", cn, "False") <> "True", _
                    gf_GetSettings(ms_Section, ls_Type & "_OVERWRITE", cn, "True") = "True")).Tag = ls_Type
            Next
        End Using
    End Sub

    Private Shared Function lf_Caption(ByVal pType As String) As String
        Select Case pType
            Case "EMPLOYEE" : Return "Employees"
            Case "VENDOR" : Return "Vendors"
            Case "CLIENT" : Return "Clients"
            Case "PROJECT" : Return "Projects"
            Case "ACTIVITY" : Return "Activities"
            Case "EXPENSEITEM" : Return "Expense items"
            Case "TE" : Return "Time entries"
            Case "EL" : Return "Expense log"
            Case "INVOICE" : Return "Invoices"
            Case "PAYMENT" : Return "Payments"
        End Select
        ' Any key not listed above, such as "ACCOUNT", gets the caption Accounts.
        Return "Accounts"
    End Function

    Friend Sub SaveSettings()
        ' Commits a tick still being edited, so that its value is in the cell read below.
        grdTypes.EndEdit()
        Using cn As New OleDbConnection(ms_ConnectString)
            cn.Open()
            gp_WriteSettings(ms_Section, ms_FileKey, txtFile.Text.Trim, cn)
            For Each r As DataGridViewRow In grdTypes.Rows
                ' Boolean.ToString gives "True" or "False", the same text LoadSettings compares
                ' against. Each write updates the setting or, when no row has that name, inserts
                ' it.
                gp_WriteSettings(ms_Section, r.Tag & "_SEND_DONOT", (Not CBool(r.Cells(1).Value)).ToString, cn)
                gp_WriteSettings(ms_Section, r.Tag & "_GET_DONOT", (Not CBool(r.Cells(2).Value)).ToString, cn)
                gp_WriteSettings(ms_Section, r.Tag & "_OVERWRITE", CBool(r.Cells(3).Value).ToString, cn)
            Next
        End Using
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        SaveSettings()
        mo_Form.DialogResult = DialogResult.OK
        mo_Form.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        ' OverwritePrompt is off because the dialog only picks a path, so the user can choose an
        ' existing company file or name a new one without an overwrite warning.
        Using dlg As New SaveFileDialog With {.Filter = ms_Filter, .OverwritePrompt = False, .FileName = txtFile.Text}
            If dlg.ShowDialog(mo_Form) = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub
End Class
End Namespace
