Option Strict Off
Option Explicit On 
Partial Public Class frmCliCon
	Inherits System.Windows.Forms.Form

    'this holds the last time the data was refreshed
    'this determines whether we are loading the form


    ''' <summary>
    ''' Copies contact CloneFrom to a new record with ID CloneTo under the current client, then
    ''' reloads the grid and selects the last row.
    ''' </summary>
    Private Sub subCloneContact(ByVal CloneFrom As String, ByVal CloneTo As String)
        Dim adoClone As System.Data.OleDb.OleDbDataAdapter
        Dim dataCloneset As New System.Data.DataSet
        Dim rowsToClone() As DataRow
        Dim rowClone As DataRow
        Dim cb As System.Data.OleDb.OleDbCommandBuilder
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            'INSERT SECTION
            'declare local variables

            'open the tables based on a query
            adoClone = New System.Data.OleDb.OleDbDataAdapter("SELECT ClientContact.* from ClientContact WHERE CliConID=?;", cnGlobal)
            adoClone.SelectCommand.Parameters.AddWithValue("CliConID", CloneFrom)
            ' The command builder generates the INSERT that the Update call below uses to write
            ' the new row.
            cb = New System.Data.OleDb.OleDbCommandBuilder(adoClone)
            adoClone.Fill(dataCloneset, "tblClone")
            'find the rows to be cloned
            rowsToClone = dataCloneset.Tables("tblClone").Select("CliConID='" & Replace(CloneFrom, "'", "''") & "'")
            rowClone = dataCloneset.Tables("tblClone").NewRow
            If rowsToClone Is Nothing = False Then
                'copy the information from the original project to the clone project
                With rowClone
                    ' The clone takes every column of the source, then overrides the key and
                    ' ownership fields: the new ID, the client now selected on this screen, not
                    ' flagged as main contact, and both link IDs cleared so the copy is not tied
                    ' to the source's external records.
                    .ItemArray = rowsToClone(0).ItemArray
                    'add the clone id
                    .Item("CliConID") = CloneTo
                    .Item("ClientID") = _Client
                    .Item("CliConMain") = "0"
                    .Item("QBLinkID") = System.DBNull.Value
                    .Item("SBALinkID") = System.DBNull.Value
                End With
                'add this row to the table of cloned items
                dataCloneset.Tables("tblClone").Rows.Add(rowClone)
            End If
            'update the underlying database
            adoClone.Update(dataCloneset.Tables("tblClone"))

            gp_ShowConfirmMessage("Data Updated Successfully!", True)
            subPopulateGrid()
            ' The last sibling row is made active after the reload; Rows(0) requires the grid to
            ' hold at least one row.
            With Me.grdCliCon.Rows(0).GetSibling(Infragistics.Win.UltraWinGrid.SiblingRow.Last)
                .Activated = True
                .Selected = True
            End With
            grdCliCon.ActiveRowScrollRegion.ScrollRowIntoView(grdCliCon.ActiveRow)
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            gp_ErrHandler(Err.Number, ErrorToString, "frmCliCon_subCloneContact", False, True)
        Finally
            'Garbage Collection
            rowsToClone = Nothing
            rowClone = Nothing
            dataCloneset.Dispose()
            dataCloneset = Nothing
            adoClone.Dispose()
            adoClone = Nothing
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub frmCliCon_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'determine whether we are instantiating the class itself
        If f_blnFormLoad = True Then f_blnFormLoad = False : Exit Sub
        Dim blnClientChanged As Boolean = f_dtLastRefreshed < g_dtClient
        'if the form has been changed since it was last
        'refreshed, then refresh it
        If f_dtLastRefreshed < g_dtProject Or f_dtLastRefreshed < g_dtCliContact Then
            subPopulateGrid()
            subFillStateCombo()
            f_dtLastRefreshed = Now
        End If
        If blnClientChanged Then
            funFillClientCbo()
            f_dtLastRefreshed = Now
        End If
    End Sub

   
    Private Sub cboState_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboState.Validating
        ' State codes are kept in upper case.
        cboState.Text = cboState.Text.ToUpper
    End Sub

    Private Sub tbrCliCon_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrCliCon.ToolClick
        Dim strKeyToolClick As String    'string variable to store the key of the tool being executed
        Dim strExcelToolClick As String 'string to store if send to excel was clicked.
        'get the key of the tool clicked
        strKeyToolClick = e.Tool.Key
        'Check which key is clicked and execute subroutine corresponding to that key
        Select Case strKeyToolClick
            Case "Delete"
                'go to the subroutine to delete record
                cmdDelete_Click()
            Case "New"
                'go to the subroutine for new record
                cmdNew_Click()
                ' While adding, only Cancel is offered, so a second New cannot start.
                tbrCliCon.Tools("New").SharedProps.Visible = False
                tbrCliCon.Tools("Cancel").SharedProps.Visible = True
            Case "Cancel"
                'go to subroutine to cancel the previous operation
                btnCancel_Click()
                tbrCliCon.Tools("New").SharedProps.Visible = True
                tbrCliCon.Tools("Cancel").SharedProps.Visible = False
            Case "Save"
                'go to subroutine to save record
                btnSave_Click()
            Case "Clone"
                'go to subroutine to clone the record
                cmdClone_Click()
            Case "Print"
                'go to subroutine to print the current report
                btnPrint_Click()
            Case "Search"
                'go to search screen
                gp_LoadSearchScreen("CLIENTCONTACT")
            Case "Excel"
                'send to excel
                strExcelToolClick = gp_SendToExcel(grdCliCon)
                If strExcelToolClick <> "" Then
                    gp_Navigate(Me, strExcelToolClick)
                End If
            Case "kSetMainContact"
                'Change the value of the checkbox
                Me.chkMainCon.Checked = Not (Me.chkMainCon.Checked)
                'Call to the validation routine to check the checkbox
                chkMainCon_MouseUp(Nothing, Nothing)
        End Select
    End Sub

    Private Sub tbrCliCon_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles tbrCliCon.BeforeToolDropdown
        'put a reference to the main toolbar into a variable
        With tbrCliCon
            'check if the cancel button in the toolbar is enabled
            If (TB.Tools("kCancel").SharedProps.Enabled = True) Then
                .Tools("New").SharedProps.Visible = False
                .Tools("Cancel").SharedProps.Visible = True
            Else
                .Tools("New").SharedProps.Visible = True
                .Tools("Cancel").SharedProps.Visible = False
            End If
            ' With neither New nor Cancel allowed on the main toolbar, both entries are hidden.
            If TB.Tools("kCancel").SharedProps.Enabled = False And TB.Tools("kNew").SharedProps.Enabled = False Then
                .Tools("New").SharedProps.Visible = False
                .Tools("Cancel").SharedProps.Visible = False
            End If
            'enable and disable the save, revert, and delete
            'buttons based on the main toolbar
            .Tools("Delete").SharedProps.Enabled = TB.Tools("kDelete").SharedProps.Enabled
            .Tools("Save").SharedProps.Enabled = TB.Tools("kSave").SharedProps.Enabled
            .Tools("Clone").SharedProps.Enabled = TB.Tools("kClone").SharedProps.Enabled
            .Tools("Print").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled
            'disable or enable the search button based on whether
            'the user is a supervisor and level of authority
            If gvi_NumOfPaidUsers = 0 OrElse gi_SearchSec(0) = 0 Then
                .Tools("Search").SharedProps.Enabled = False
            End If
        End With
    End Sub

    Private Sub txtCliConID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCliConID.Validating
        txtCliConID.Text = txtCliConID.Text.Trim
    End Sub

    Private Sub chkMainCon_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkMainCon.MouseUp
        Dim strSQL As String
        Dim rowsMainContact() As DataRow
        Dim strCliConID As String
        'is it the main contact?
        If Me.txtCliConID.Text = "" Then
            Exit Sub
        End If
        ' Clearing the box writes nothing; only checking it and confirming changes data.
        If chkMainCon.Checked Then
            If MessageBox.Show(" Would you like to set this " & gs_ClientContact_CusLabels(0) & " as the Main " & gs_ClientContact_CusLabels(0), "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                'If it is, then remove the main customer contact id from
                'every other contact and add this contact's id to the
                'client table
                strCliConID = txtCliConID.Text.Trim
                ' All other contacts of this client lose the main flag first, so at most one
                ' contact per client stays main; single quotes are doubled for the SQL literal.
                strSQL = "UPDATE ClientContact SET CliConMain = 0 "
                strSQL &= "WHERE (ClientID = '" &
                    Replace(_Client, "'", "''") & "' AND CliConID <> '" & Replace(strCliConID, "'", "''") & "');"
                gf_ExecuteQuery(strSQL, Nothing)
                subSetDatatoClient()

                'UPDATE
                rowsMainContact = dsCliCon.Tables("tblCliCon").Select("CliConID='" & Replace(strCliConID, "'", "''") & "'")

                'insert code to set the values in the table here
                With rowsMainContact(0)
                    .BeginEdit()
                    ' A set flag is stored as -1 (True in VB and Access Yes/No fields), while the
                    ' reset above writes 0.
                    .Item("CliConMain") = "-1"
                    .EndEdit()
                End With
                'update the underlying database
                adCliCon.Update(rowsMainContact)
            Else
                ' Declining the prompt puts the box back to unchecked.
                chkMainCon.Checked = False
            End If
        End If
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim strKeyToolClick As String    'string variable to store the key of the tool being executed
        'get the key of the tool clicked
        strKeyToolClick = e.Tool.Key
        'Check which key is clicked and execute subroutine corresponding to that key
        Select Case strKeyToolClick
            Case "kHelp" : btnHelp_Click()
            Case "kPrint" : btnPrint_Click()
            Case "kClone" : cmdClone_Click()
            Case "kSave" : btnSave_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kNew" : cmdNew_Click()
            Case "kClose" : btnClose_Click()
            Case "kSearch" : txtIDSearch_Validating()
            Case "kAutofit"
                ' autofit the columns.
                If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    Me.grdCliCon.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    Me.grdCliCon.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If
            Case "kCancel" : btnCancel_Click()
            Case "kGo" : txtIDSearch_Validating()

        End Select
    End Sub

    Private Sub frmCliCon_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Save Docked Toolbar position department
        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TB.Toolbars(0).DockedPosition)

        ' Stamping the time on close makes screens that compare their refresh time against it
        ' reload contacts.
        g_dtCliContact = Now
        If objBQInstrumentGlobal Is Nothing = False Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
    End Sub

    Private Sub subInitializeForm()

        frmCliCon_Fill_Panel.BackColor = System.Drawing.Color.Transparent

        ' Only the stored value "1" is restored, as docked right; any other value keeps the
        ' designer position.
        If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        End If

    End Sub

    'UPGRADE_WARNING: Event txtMemo.KeyDown may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown
        g_objAutoComp.cf_traceKey(txtMemo, e)
    End Sub

    Private Sub adCliCon_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles adCliCon.RowUpdated
        ' Every row written through this adapter moves the change time forward.
        g_dtCliContact = Now
    End Sub

    Private Sub txtEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.DoubleClick
        Try
            ' The address needs an @ after the first character; the mail handler is launched
            ' through a mailto link, and any launch failure is ignored.
            If sender.Text.Trim <> "" And sender.Text.IndexOf("@") > 0 Then
                System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("mailto:" & sender.Text.Trim))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub subSetSecurity()

        ' With security off or the SUPERVISOR user, every right is granted and no tool is
        ' disabled.
        If gb_SecurityOn = False Or gs_UserID.ToUpper = "SUPERVISOR" Then
            blnCanSave = True
            blnCanDelete = True
            blnCanAdd = True
            Exit Sub
        End If

        'make all of the controls invisible
        'go through the control checking if each textbox has 1 or 0
        'then make the controls visible accordingly

        If gi_ClientSec(8) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access " & gs_ClientContact_CusLabels(0) & " screen.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Throwing aborts opening the screen, so the caller must handle this exception.
            Throw New CustomException()
        Else
            If gi_ClientSec(9) = 0 Then
                TB.Tools("kSave").SharedProps.Enabled = False
            Else
                blnCanSave = True
            End If

            If gi_ClientSec(10) = 0 Then
                TB.Tools("kDelete").SharedProps.Enabled = False
            Else
                blnCanDelete = True
            End If

            'do clone and new contact
            If gi_ClientSec(11) = 0 Then
                With TB
                    .Tools("kClone").SharedProps.Enabled = False
                    .Tools("kNew").SharedProps.Enabled = False
                End With
            Else
                blnCanAdd = True
            End If
        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click, mnuCopy.Click, mnuPaste.Click, mnuUndo.Click, mnuRedo.Click, mnuSelectAll.Click
        ' Dispatch is by caption, including the & mnemonic, so renaming a menu item stops its
        ' action.
        Select Case CType(sender, System.Windows.Forms.MenuItem).Text
            Case "&Undo" : txtMemo.Undo()
            Case "&Redo" : txtMemo.Redo()
            Case "Cu&t" : txtMemo.Cut()
            Case "&Copy" : txtMemo.Copy()
            Case "&Paste" : txtMemo.Paste()
            Case "Select &All" : txtMemo.SelectAll()
        End Select
    End Sub

    Private Sub txtMemo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnuEdit.Show(txtMemo, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub txtDepartment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDepartment.KeyDown
        ' Holding Shift turns off autocomplete for this keystroke.
        If e.Shift Then
            'no autocomplete function
        Else
            gp_AutoCompleteCombo(CType(sender, System.Windows.Forms.ComboBox), e)
        End If
    End Sub

    Private Sub txtTitle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle.KeyDown
        If e.Shift Then
            'no autocomplete function
        Else
            gp_AutoCompleteCombo(CType(sender, System.Windows.Forms.ComboBox), e)
        End If
    End Sub
    ''' <summary>
    ''' Loads active clients, and clients with no status, into the client combo behind a leading
    ''' placeholder row.
    ''' </summary>
    Public Function funFillClientCbo() As Boolean

        Dim dbDataAdapter As OleDb.OleDbDataAdapter
        Dim strSQL As String
        Dim blnError As Boolean
        Dim rowNew As DataRow

        blnError = True
        'connect to the database and set the data

        Try
            'set the strSQL query string
            strSQL = "SELECT ClientID, ClientLName, ClientFName, ClientOther1, ClientZip, " & _
            "ClientState, ClientCountry, ClientStreet, ClientStreet2, ClientCity, ClientOther2, " & _
            "ClientCompany, MainServiceTax, MainExpenseTax, Joint_Invoice, Email_Invoice, " & _
            "EmployeeID, TermID, CurrencyID,NoTax FROM Client WHERE (Status = 'Active' ) " & _
            "OR (Status Is Null) ORDER BY ClientID;"

            'populate the adapter
            dbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, cnGlobal)
            'clear the table if necessary
            If Not dsCliCon.Tables("Client") Is Nothing Then dsCliCon.Tables("Client").Rows.Clear()
            'fill the new data set
            dbDataAdapter.Fill(dsCliCon, "Client")
            'create a new row at the top of the table to add new items
            rowNew = dsCliCon.Tables("Client").NewRow
            ' The placeholder row sits at index 0 and is added before AcceptChanges so it is not
            ' treated as a pending insert.
            rowNew("ClientID") = "_Add New ..."
            dsCliCon.Tables("Client").Rows.InsertAt(rowNew, 0)
            'Load combo box with information
            dsCliCon.AcceptChanges()
            With cmbClient
                'UPGRADE_WARNING: Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="C1F05693-F4CB-477F-B1AA-46FBB6974B39"'
                .DataSource = Nothing
                .DataSource = dsCliCon.Tables("Client")
            End With
        Catch ex As Exception
            blnError = False
        Finally
            'destroys the adapter
            dbDataAdapter.Dispose()
        End Try

        ' True means success and False means the query failed, despite the variable name.
        funFillClientCbo = blnError

    End Function
	Private Sub cmbClient_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbClient.RowSelected
        Try
            ' Picking the placeholder row does not switch client.
            If cmbClient.ActiveRow.Cells("ClientID").Value = "_Add New ..." Then
                Exit Sub
            End If

            'assign the value of the control to the Client property
            Client = cmbClient.ActiveRow.Cells("ClientID").Value
            'update the view
            subPopulateGrid()
            'determine whether there are any records in the current view
            If _NoRecords Then
                fp_NoOfRecords()
            Else
                ' Leaving edit mode is skipped while the form is still loading.
                If f_blnFormLoad = False Then
                    btnCancel_Click()
                End If
            End If
            ' Opened from the main screen, the client may be changed here.
            If _CallFromMain Then
                cmbClient.ReadOnly = False
                cmbClient.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtWTel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExt.GotFocus, txtWTel.GotFocus, txtHTel.GotFocus, txtMobile.GotFocus, txtWFax.GotFocus, txtHFax.GotFocus
        ' An empty phone field puts the caret at the start.
        If sender.Text.Trim = String.Empty Then
            sender.SelectionStart = 0
        End If
    End Sub
End Class
