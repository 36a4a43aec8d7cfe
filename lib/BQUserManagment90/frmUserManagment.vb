Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' The licensed users' administration: which employees of the data file (connectionString) are
''' users of the program (Employee.BQUser = -1, as Jet stores True). Ticking or clearing the
''' User box and saving changes who may log in.
''' </summary>
Public Class frmUserManagment
    Inherits Form

    ''' <summary>The data file's connection string; the form opens its own connection on it.</summary>
    Public connectionString As String = ""
    ''' <summary>The program version of the caller ("08").</summary>
    Public gs_prodVersion As String = ""

    Friend WithEvents gridUsers As New DataGridView()
    Friend WithEvents cmdSave As New Button()
    Friend WithEvents cmdClose As New Button()
    Private ReadOnly pnlButtons As New Panel()
    Friend dtUsers As DataTable

    Public Sub New()
        MyBase.New()
        Me.Text = "User Management"
        Me.ClientSize = New Drawing.Size(520, 380)
        gridUsers.Dock = DockStyle.Fill
        gridUsers.AllowUserToAddRows = False
        gridUsers.AllowUserToDeleteRows = False
        gridUsers.RowHeadersVisible = False
        gridUsers.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        cmdSave.Text = "&Save"
        cmdSave.SetBounds(330, 7, 85, 25)
        cmdClose.Text = "&Close"
        cmdClose.SetBounds(420, 7, 85, 25)
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Height = 40
        pnlButtons.Controls.AddRange(New Control() {cmdSave, cmdClose})
        Me.Controls.Add(gridUsers)
        Me.Controls.Add(pnlButtons)
    End Sub

    Private Sub frmUserManagment_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            fp_LoadUsers()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>Lists the employees (not the vendors) with a User box for the program users.</summary>
    Friend Sub fp_LoadUsers()
        dtUsers = New DataTable("Users")
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Using da As New OleDbDataAdapter("SELECT EmployeeID, EmpFName, EmpLName, BQUser FROM Employee WHERE (IsSub = 0 OR IsSub IS NULL) ORDER BY EmployeeID", cn)
                da.Fill(dtUsers)
            End Using
        End Using
        dtUsers.Columns.Add("User", GetType(Boolean))
        For Each dr As DataRow In dtUsers.Rows
            dr("User") = (Val(dr("BQUser") & "") <> 0)
        Next
        dtUsers.AcceptChanges()
        gridUsers.DataSource = dtUsers
        gridUsers.Columns("BQUser").Visible = False
        For Each loCol As DataGridViewColumn In gridUsers.Columns
            loCol.ReadOnly = (loCol.Name <> "User")
        Next
    End Sub

    ''' <summary>Writes the changed User boxes back to the employees.</summary>
    Friend Function fp_Save() As Integer
        Dim liCount As Integer
        gridUsers.EndEdit()
        Me.BindingContext(dtUsers).EndCurrentEdit()
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            For Each dr As DataRow In dtUsers.Rows
                If dr.RowState = DataRowState.Modified Then
                    Using cmd As New OleDbCommand("UPDATE Employee SET BQUser = ? WHERE EmployeeID = ?", cn)
                        cmd.Parameters.AddWithValue("@BQUser", CShort(IIf(CBool(dr("User")), -1, 0)))
                        cmd.Parameters.AddWithValue("@ID", dr("EmployeeID"))
                        liCount += cmd.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using
        dtUsers.AcceptChanges()
        Return liCount
    End Function

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Try
            fp_Save()
            MessageBox.Show("Users saved.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
