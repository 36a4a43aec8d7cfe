Imports System.Data.OleDb

''' <summary>
''' The auto-complete list screen (Settings, AutoComplete Lists): the user's entries, to add and to
''' delete. The memo boxes offer them through the shared auto-complete object, which is reloaded
''' after each change.
''' </summary>
Public Class frmAutoComplete
    Inherits Form

    ''' <summary>
    ''' Both are fixed at construction; every query and change below opens its own connection from
    ''' ms_ConnectString and touches only rows of ms_UserID.
    ''' </summary>
    Private ReadOnly ms_ConnectString As String
    Private ReadOnly ms_UserID As String
    Friend WithEvents lstEntries As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Friend WithEvents txtEntry As New TextBox With {.Name = "txtEntry", .Dock = DockStyle.Fill}
    Friend WithEvents cmdAdd As New Button With {.Text = "&Add"}
    Friend WithEvents cmdDelete As New Button With {.Text = "&Delete"}
    Friend WithEvents cmdClose As New Button With {.Text = "&Close"}

    ''' <summary>The shared auto-complete object of the memo boxes (001's g_objAutoComp).</summary>
    Public Property obj_AutoCompFunction As Object

    ''' <summary>cn is the caller's open connection; the screen works on its own one, from connectString.</summary>
    Public Sub New(ByVal connectString As String, ByVal cn As Object, ByVal userID As String, ByVal parent As Form)
        ms_ConnectString = connectString
        ms_UserID = userID
        Text = "AutoComplete Lists"
        ClientSize = New Size(420, 360)
        ' In the entry row the text box gets the 100% column and Add gets the fixed 84-pixel one,
        ' because the two controls are placed in the order they are added.
        Dim entry As New TableLayoutPanel With {.Dock = DockStyle.Top, .Height = 32, .ColumnCount = 2}
        entry.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        entry.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 84))
        entry.Controls.Add(txtEntry)
        entry.Controls.Add(cmdAdd)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        buttons.Controls.AddRange(New Control() {cmdClose, cmdDelete})
        ' The Fill list is added first. Docking works through the collection from its end, so the
        ' top and bottom panels take their strips before the list fills what is left.
        Controls.Add(lstEntries)
        Controls.Add(entry)
        Controls.Add(buttons)
        AcceptButton = cmdAdd
    End Sub

    Private Sub frmAutoComplete_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lstEntries.Items.Clear()
        Using cn As New OleDbConnection(ms_ConnectString)
            cn.Open()
            ' Only this user's own rows are read. Entries of no user, which the memo boxes also
            ' offer, do not appear here.
            Dim cmd As New OleDbCommand("SELECT AutoCompleteText FROM AutoComplete WHERE EmployeeID = ? ORDER BY AutoCompleteText", cn)
            cmd.Parameters.AddWithValue("@EmployeeID", ms_UserID)
            Using rd As OleDbDataReader = cmd.ExecuteReader()
                While rd.Read()
                    lstEntries.Items.Add(rd(0).ToString)
                End While
            End Using
        End Using
    End Sub

    Private Sub Execute(ByVal sql As String, ByVal text As String)
        Using cn As New OleDbConnection(ms_ConnectString)
            cn.Open()
            ' OleDb binds ? markers by position, so both statements passed in must take EmployeeID
            ' first and AutoCompleteText second, the order in which the parameters are added.
            Dim cmd As New OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("@EmployeeID", ms_UserID)
            cmd.Parameters.AddWithValue("@AutoCompleteText", text)
            cmd.ExecuteNonQuery()
        End Using
        ' This is a late-bound call on whatever object the caller set, so the memo boxes offer the
        ' change at once. When none is set, the database change still stands.
        If obj_AutoCompFunction IsNot Nothing Then obj_AutoCompFunction.Reload()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        Dim ls_Text As String = txtEntry.Text.Trim
        If ls_Text = "" Then Exit Sub
        ' The duplicate check ignores case and looks only at the list, which holds this user's
        ' rows; "Smith" blocks "smith".
        For Each s As String In lstEntries.Items
            If String.Equals(s, ls_Text, StringComparison.OrdinalIgnoreCase) Then
                MessageBox.Show("The list holds this entry already.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Next
        ' The list and the box change only after the insert returns, so an insert that throws
        ' leaves both as they were.
        Execute("INSERT INTO AutoComplete (EmployeeID, AutoCompleteText) VALUES (?, ?)", ls_Text)
        lstEntries.Items.Add(ls_Text)
        txtEntry.Clear()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        If lstEntries.SelectedItem Is Nothing Then Exit Sub
        ' This removes every row of this user with exactly this text; the selected item then
        ' leaves the list.
        Execute("DELETE FROM AutoComplete WHERE EmployeeID = ? AND AutoCompleteText = ?", lstEntries.SelectedItem.ToString)
        lstEntries.Items.Remove(lstEntries.SelectedItem)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub
End Class
