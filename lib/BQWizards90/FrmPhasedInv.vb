Imports System.Data.OleDb

Namespace BQPhasedInv90

    ''' <summary>
    ''' The phased invoice wizard: picks a project, sets how far each of its phases is complete (the
    ''' percent the billing review bills a phased project by) and then opens the project journal the
    ''' caller prepared (journal type phased invoice), with the project filled in, for the note.
    ''' </summary>
    Public Class FrmPhasedInv
        Inherits Form

        ''' <summary>
        ''' Finish sets this form's project, link and employee late-bound through Object, so the
        ''' form passed in must have ls_ProjectID, ls_LinkID and ls_EmployeeID members or those
        ''' assignments fail at run time.
        ''' </summary>
        Private ReadOnly mo_Journal As Form
        Private ms_UserID As String = ""
        ''' <summary>
        ''' Holds the selected project's phase rows bound to gridPhases; every project change clears
        ''' and refills it.
        ''' </summary>
        Private ReadOnly mo_Phases As New DataTable
        Friend WithEvents cmbProject As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Top}
        Friend WithEvents gridPhases As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
        Friend WithEvents cmdFinish As New Button With {.Text = "&Finish"}
        Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel"}

        ''' <summary>
        ''' Each query opens its own connection on this string, so it must be set before LaunchMe.
        ''' </summary>
        Public Property ConnectString As String = ""

        Public Sub New(ByVal journal As Form)
            mo_Journal = journal
            Text = "Phased Invoice Wizard"
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(560, 340)
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40}
            buttons.Controls.AddRange(New Control() {cmdCancel, cmdFinish})
            ' Docked controls are laid out from the last added, so the buttons take the bottom,
            ' the label the top, the combo below it and the grid, added first, fills what is left.
            Controls.Add(gridPhases)
            Controls.Add(cmbProject)
            Controls.Add(New Label With {.Text = "Project, and the percent complete of each phase to bill:", .Dock = DockStyle.Top, .Height = 22})
            Controls.Add(buttons)
        End Sub

        ''' <summary>Shows the wizard (modal or not) for the user; securityOn is kept for the journal's rights.</summary>
        Public Sub LaunchMe(ByVal modal As Boolean, ByVal securityOn As Boolean, ByVal userID As String)
            ms_UserID = userID
            Using cn As New OleDbConnection(ConnectString)
                cn.Open()
                ' Only active projects without a parent are offered; their child projects are the
                ' phases shown in the grid.
                Using rd As OleDbDataReader = New OleDbCommand("SELECT ProjectID FROM Project WHERE ProjectStatus = 'Active' AND (ParentProjectID IS NULL OR ParentProjectID = '') ORDER BY ProjectID", cn).ExecuteReader()
                    While rd.Read()
                        cmbProject.Items.Add(rd.GetString(0))
                    End While
                End Using
            End Using
            ' Setting the index raises SelectedIndexChanged, which loads the phases before the
            ' form shows; with no projects the grid stays empty and Finish returns at once on the
            ' empty text.
            If cmbProject.Items.Count > 0 Then cmbProject.SelectedIndex = 0
            If modal Then ShowDialog() Else Show()
        End Sub

        ''' <summary>The project's phases (projects whose parent it is), or the project itself when it has none.</summary>
        Private Sub cmbProject_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbProject.SelectedIndexChanged
            ' Clear removes only the rows, so the grid keeps its bound columns.
            mo_Phases.Clear()
            Using cn As New OleDbConnection(ConnectString)
                ' OleDb parameters are positional, so the project ID is added once per "?": for
                ' project A with children A1 and A2 the first condition returns both, while for A
                ' with no children the NOT EXISTS branch returns A itself.
                Dim da As New OleDbDataAdapter("SELECT ProjectID, ProjectName, PhasePercent, PercentComplete FROM Project WHERE ParentProjectID = ? OR (ProjectID = ? AND NOT EXISTS (SELECT 1 FROM Project p WHERE p.ParentProjectID = ?)) ORDER BY ProjectID", cn)
                For Each n As String In {"@p1", "@p2", "@p3"}
                    da.SelectCommand.Parameters.AddWithValue(n, cmbProject.Text)
                Next
                da.Fill(mo_Phases)
            End Using
            gridPhases.DataSource = mo_Phases
            For Each c As DataGridViewColumn In gridPhases.Columns
                c.ReadOnly = c.Name <> "PercentComplete"
            Next
        End Sub

        Private Sub cmdFinish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFinish.Click
            If cmbProject.Text = "" Then Exit Sub
            gridPhases.EndEdit()
            For Each r As DataRow In mo_Phases.Rows
                ' A null percent passes this check and is written as 0 below.
                If r("PercentComplete") IsNot DBNull.Value AndAlso (CInt(r("PercentComplete")) < 0 Or CInt(r("PercentComplete")) > 100) Then
                    MessageBox.Show("Percent complete must be between 0 and 100.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
            Using cn As New OleDbConnection(ConnectString)
                cn.Open()
                For Each r As DataRow In mo_Phases.Rows
                    ' Every row is written, changed or not, each stamped with the current time.
                    Dim cmd As New OleDbCommand("UPDATE Project SET PercentComplete = ?, LastUpdated = ? WHERE ProjectID = ?", cn)
                    cmd.Parameters.AddWithValue("@pc", If(r("PercentComplete") Is DBNull.Value, 0, r("PercentComplete")))
                    cmd.Parameters.AddWithValue("@lu", Now)
                    cmd.Parameters.AddWithValue("@id", r("ProjectID"))
                    cmd.ExecuteNonQuery()
                Next
            End Using
            ' The project is read before Close, since Close disposes a form shown without
            ' ShowDialog.
            Dim ls_Project As String = cmbProject.Text
            Close()
            If mo_Journal IsNot Nothing Then
                Dim lo_Journal As Object = mo_Journal
                lo_Journal.ls_ProjectID = ls_Project
                lo_Journal.ls_LinkID = ls_Project
                ' An empty user ID leaves the journal's employee as it was.
                If ms_UserID <> "" Then lo_Journal.ls_EmployeeID = ms_UserID
                mo_Journal.ShowDialog()
            End If
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
            Close()
        End Sub
    End Class

End Namespace
