Imports System.Collections.Generic
Imports System.Data.OleDb

''' <summary>
''' Offers the user's auto-complete entries (table AutoComplete, the user's rows and those of no
''' user) in a memo box: as the user types a word of two or more letters, the entries that begin
''' with it drop down under the box; Up/Down choose, Enter or Tab puts the entry in place of the
''' word, Escape closes the list. The memo boxes' KeyDown handlers call cf_traceKey.
''' </summary>
Public Class clsAutoComplete
    Private Const MinLetters As Integer = 2
    Private ReadOnly ms_ConnectString As String
    Private ReadOnly ms_UserID As String
    Private ReadOnly mo_Entries As New List(Of String)
    Private WithEvents mo_List As New ListBox With {.Visible = False, .Height = 90, .Width = 260, .IntegralHeight = True}
    Private mo_Box As TextBoxBase
    ''' <summary>The list is dropped down (its Visible also depends on the form's).</summary>
    Private mb_Offering As Boolean

    Public Sub New(ByVal connectString As String, ByVal userID As String)
        ms_ConnectString = connectString
        ms_UserID = userID
        Reload()
    End Sub

    ''' <summary>Reads the entries again (after the list screen changed them).</summary>
    Public Sub Reload()
        mo_Entries.Clear()
        Using cn As New OleDbConnection(ms_ConnectString)
            cn.Open()
            Dim cmd As New OleDbCommand("SELECT AutoCompleteText FROM AutoComplete WHERE EmployeeID = ? OR EmployeeID IS NULL OR EmployeeID = '' ORDER BY AutoCompleteText", cn)
            cmd.Parameters.AddWithValue("@EmployeeID", ms_UserID)
            Using rd As OleDbDataReader = cmd.ExecuteReader()
                While rd.Read()
                    If Not rd.IsDBNull(0) AndAlso rd.GetString(0).Trim <> "" Then mo_Entries.Add(rd.GetString(0))
                End While
            End Using
        End Using
    End Sub

    ''' <summary>Follows a key pressed in a memo box (called from its KeyDown, before the key is typed).</summary>
    Public Sub cf_traceKey(ByVal txt As TextBoxBase, ByVal e As KeyEventArgs)
        If mb_Offering AndAlso mo_Box Is txt Then
            Select Case e.KeyCode
                Case Keys.Down, Keys.Up
                    Dim i As Integer = mo_List.SelectedIndex + If(e.KeyCode = Keys.Down, 1, -1)
                    If i >= 0 AndAlso i < mo_List.Items.Count Then mo_List.SelectedIndex = i
                    e.Handled = True
                    e.SuppressKeyPress = True
                    Exit Sub
                Case Keys.Enter, Keys.Tab
                    Accept()
                    e.Handled = True
                    e.SuppressKeyPress = True
                    Exit Sub
                Case Keys.Escape
                    Close()
                    e.Handled = True
                    Exit Sub
            End Select
        End If

        ' The word as it will be once this key is typed.
        Dim ls_Word As String = WordBeforeCaret(txt)
        If e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.Z AndAlso Not e.Control AndAlso Not e.Alt Then
            ls_Word &= ChrW(e.KeyCode)
        ElseIf e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 AndAlso Not e.Shift Then
            ls_Word &= ChrW(e.KeyCode)
        ElseIf e.KeyCode = Keys.Back AndAlso ls_Word.Length > 0 Then
            ls_Word = ls_Word.Substring(0, ls_Word.Length - 1)
        ElseIf e.KeyCode <> Keys.ShiftKey Then
            Close()
            Exit Sub
        End If
        Offer(txt, ls_Word)
    End Sub

    Private Shared Function WordBeforeCaret(ByVal txt As TextBoxBase) As String
        Dim li_End As Integer = txt.SelectionStart
        Dim li_Start As Integer = li_End
        While li_Start > 0 AndAlso Not Char.IsWhiteSpace(txt.Text(li_Start - 1))
            li_Start -= 1
        End While
        Return txt.Text.Substring(li_Start, li_End - li_Start)
    End Function

    Private Sub Offer(ByVal txt As TextBoxBase, ByVal word As String)
        mo_List.Items.Clear()
        If word.Length >= MinLetters Then
            For Each s As String In mo_Entries
                If s.StartsWith(word, StringComparison.OrdinalIgnoreCase) AndAlso s.Length > word.Length Then mo_List.Items.Add(s)
            Next
        End If
        If mo_List.Items.Count = 0 Then
            Close()
            Exit Sub
        End If
        mo_Box = txt
        Dim lo_Form As Form = txt.FindForm
        If lo_Form IsNot Nothing AndAlso mo_List.Parent IsNot lo_Form Then lo_Form.Controls.Add(mo_List)
        If mo_List.Parent IsNot Nothing Then
            Dim pt As Point = txt.GetPositionFromCharIndex(Math.Max(0, txt.SelectionStart - 1))
            mo_List.Location = mo_List.Parent.PointToClient(txt.PointToScreen(New Point(pt.X, pt.Y + txt.Font.Height + 2)))
            mo_List.BringToFront()
        End If
        mo_List.SelectedIndex = 0
        mo_List.Visible = True
        mb_Offering = True
    End Sub

    ''' <summary>Puts the chosen entry in place of the word before the caret.</summary>
    Private Sub Close()
        mo_List.Visible = False
        mb_Offering = False
    End Sub

    Private Sub Accept()
        Close()
        If mo_List.SelectedItem Is Nothing OrElse mo_Box Is Nothing Then Exit Sub
        Dim ls_Word As String = WordBeforeCaret(mo_Box)
        mo_Box.Select(mo_Box.SelectionStart - ls_Word.Length, ls_Word.Length)
        mo_Box.SelectedText = mo_List.SelectedItem.ToString
        mo_Box.Focus()
    End Sub

    Private Sub mo_List_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles mo_List.DoubleClick
        Accept()
    End Sub
End Class
