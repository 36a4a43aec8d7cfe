Imports System.Data.OleDb
''' <summary>
''' The project journal: dated notes on a project, each kept with the employee who wrote it, the
''' kind of entry (ln_JournalType) and what it belongs to (ls_LinkID, e.g. an invoice number or a
''' billing-review row "n{}" that the billing screens relink when they process it). Opened as a
''' dialog from the billing review, manual invoice, payments, the Projects menu and the phased
''' invoice wizard.
''' </summary>
Partial Public Class frmProjectJournal
    Inherits System.Windows.Forms.Form

    Private Shared m_Instance As frmProjectJournal

    ''' <summary>True: the dialog opens ready for a new note; False: the notes are only shown.</summary>
    Public bInsertMode As Boolean
    Public ln_JournalType As Integer
    Public ls_EmployeeID As String = ""
    Public ls_LinkID As String = ""
    Public ls_ProjectID As String = ""

    Friend dsJournal As New DataSet()
    Private fo_CmdBuilder As OleDbCommandBuilder
    Private fb_Loading As Boolean

    ''' <summary>The journal dialog in use, a new one once the last one was closed and disposed.</summary>
    Public Shared ReadOnly Property Instance() As frmProjectJournal
        Get
            If m_Instance Is Nothing OrElse m_Instance.IsDisposed Then m_Instance = New frmProjectJournal()
            Return m_Instance
        End Get
    End Property

    Private Sub frmProjectJournal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            fb_Loading = True
            If gs_Project_CusLabels(0) IsNot Nothing AndAlso gs_Project_CusLabels(0).Trim <> "" Then
                lblProject.Text = gs_Project_CusLabels(0) & ":"
                Me.Text = gs_Project_CusLabels(0) & " Journal"
            End If
            cmbProject.DataSource = gf_GetDataTable("SELECT ProjectID FROM Project ORDER BY ProjectID", cnGlobal)
            cmbProject.DisplayMember = "ProjectID"
            cmbProject.ValueMember = "ProjectID"
            cmbProject.SelectedIndex = -1
            cmbProject.Text = ls_ProjectID
            ' A caller that names the project keeps it; otherwise the user picks one.
            cmbProject.Enabled = (ls_ProjectID.Trim = "")
            dtDate.Value = Today
            fb_Loading = False
            fp_PopulateGrid()
            TB.Tools("kNew").SharedProps.Enabled = bInsertMode
            TB.Tools("kSave").SharedProps.Enabled = bInsertMode
            txtNote.ReadOnly = Not bInsertMode
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Reads the notes of the chosen project, newest first.</summary>
    Friend Sub fp_PopulateGrid()
        gp_cnGlobal(True)
        OleDbSelectCommand1.Connection = cnGlobal
        OleDbSelectCommand1.Parameters.Clear()
        OleDbSelectCommand1.Parameters.AddWithValue("@ProjectID", cmbProject.Text.Trim)
        If fo_CmdBuilder Is Nothing Then fo_CmdBuilder = New OleDbCommandBuilder(OleDbDataAdapter1)
        If dsJournal.Tables("Journal") IsNot Nothing Then dsJournal.Tables("Journal").Clear()
        OleDbDataAdapter1.Fill(dsJournal, "Journal")
        If gridJournal.DataSource Is Nothing Then gridJournal.DataSource = dsJournal.Tables("Journal")
    End Sub

    ''' <summary>Saves the note as a new journal entry of the project and shows it in the list.</summary>
    Friend Function cmdSave_Click() As Boolean
        If cmbProject.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Project_CusLabels(0) & " for the journal entry.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If txtNote.Text.Trim = "" Then
            MessageBox.Show("Please enter the journal note.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNote.Focus()
            Return False
        End If
        Try
            Dim dr As DataRow = dsJournal.Tables("Journal").NewRow()
            dr("JournalID") = Guid.NewGuid
            dr("ProjectID") = cmbProject.Text.Trim
            dr("EmployeeID") = ls_EmployeeID
            dr("LinkID") = ls_LinkID
            dr("JournalType") = ln_JournalType
            dr("JournalDate") = dtDate.Value.Date
            dr("JournalNote") = txtNote.Text.Trim
            dsJournal.Tables("Journal").Rows.Add(dr)
            OleDbDataAdapter1.Update(dsJournal.Tables("Journal"))
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Journal~" & Chr(246) & "~New~" & Chr(246) & "~" & cmbProject.Text.Trim)
            txtNote.Text = ""
            fp_PopulateGrid()
            Return True
        Catch ex As Exception
            dsJournal.Tables("Journal").RejectChanges()
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    Private Sub cmdDelete_Click()
        If gridJournal.ActiveRow Is Nothing Then Exit Sub
        If MessageBox.Show("Are you sure you want to delete this journal entry?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            dsJournal.Tables("Journal").DefaultView(gridJournal.ActiveRow.ListIndex).Row.Delete()
            OleDbDataAdapter1.Update(dsJournal.Tables("Journal"))
        Catch ex As Exception
            dsJournal.Tables("Journal").RejectChanges()
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew"
                txtNote.Text = ""
                dtDate.Value = Today
                txtNote.Focus()
            Case "kSave" : cmdSave_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub cmbProject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProject.SelectedIndexChanged
        If Not fb_Loading Then fp_PopulateGrid()
    End Sub

    Private Sub gridJournal_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridJournal.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "JournalDate", "EmployeeID", "JournalNote")
        e.Layout.Bands(0).Columns("JournalDate").Header.Caption = "Date"
        e.Layout.Bands(0).Columns("EmployeeID").Header.Caption = "By"
        e.Layout.Bands(0).Columns("JournalNote").Header.Caption = "Note"
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

End Class
