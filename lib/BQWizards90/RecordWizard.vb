Imports System.Collections.Generic
Imports System.Data.OleDb

Namespace BQWizards90

    ''' <summary>
    ''' Picks both the input MakeControl builds and the type ValueOf returns. Text and Number use a
    ''' text box; DateValue uses a date picker and gives a Date; Check uses a check box and gives a
    ''' Boolean; Lookup uses a drop-down list and gives the chosen entry's value as a string.
    ''' </summary>
    Friend Enum FieldKind
        Text
        Number
        DateValue
        Check
        Lookup
    End Enum

    ''' <summary>One value a wizard collects: its key (the column it is saved in), caption and kind.</summary>
    Friend Class WizardField
        ''' <summary>
        ''' Names both the column the value is saved in and the key of the values dictionary handed
        ''' to Save. The form also uses it as the input control's Name.
        ''' </summary>
        Public Key As String
        Public Caption As String
        Public Kind As FieldKind
        ''' <summary>
        ''' Enforced only in cmdFinish_Click, where an empty (DBNull) value stops the save. Check
        ''' and date fields never produce DBNull, so it has no effect on them. For lookups it also
        ''' drops the blank first entry.
        ''' </summary>
        Public Required As Boolean
        Public MaxLength As Integer
        ''' <summary>Lookup: the SQL whose first column is the value and the rest its text, or the fixed values.</summary>
        Public LookupSQL As String = ""
        Public LookupValues() As String
        ''' <summary>
        ''' May hold DBNull when read from the data file. MakeControl leaves DBNull out of text and
        ''' date inputs and matches lookups by case-insensitive text.
        ''' </summary>
        Public DefaultValue As Object
        Public Control As Control

        Public Sub New(ByVal key As String, ByVal caption As String, Optional ByVal kind As FieldKind = FieldKind.Text, Optional ByVal required As Boolean = False, Optional ByVal maxLength As Integer = 0)
            Me.Key = key
            Me.Caption = caption
            Me.Kind = kind
            Me.Required = required
            Me.MaxLength = maxLength
        End Sub

        ''' <summary>
        ''' Required defaults to False here, so the list gains a blank first entry that saves as
        ''' DBNull.
        ''' </summary>
        Public Shared Function Lookup(ByVal key As String, ByVal caption As String, ByVal sql As String, Optional ByVal required As Boolean = False) As WizardField
            Dim f As New WizardField(key, caption, FieldKind.Lookup, required)
            f.LookupSQL = sql
            Return f
        End Function

        ''' <summary>
        ''' Always required, so the list has no blank entry, and the default is preselected when it
        ''' matches one of the values.
        ''' </summary>
        Public Shared Function Choice(ByVal key As String, ByVal caption As String, ByVal values() As String, ByVal defaultValue As String) As WizardField
            Dim f As New WizardField(key, caption, FieldKind.Lookup, True)
            f.LookupValues = values
            f.DefaultValue = defaultValue
            Return f
        End Function
    End Class

    ''' <summary>A message for the user that stops the save (for example an ID that exists already).</summary>
    Friend Class WizardMessage
        Inherits Exception
        ''' <summary>
        ''' cmdFinish_Click catches only this type and shows its message in an information box,
        ''' leaving the form open; any other exception leaves the handler.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' What every wizard launcher shares: the data file's connection string, the window that owns the
    ''' wizard and whether it is shown modal. LaunchMe shows the wizard's form; one form a wizard is open
    ''' at a time, and opening it again while it shows raises the error the callers recognise.
    ''' </summary>
    Public MustInherit Class WizardLauncher
        ''' <summary>
        ''' Keyed by the launcher's type, not the instance, so two launchers of one wizard class
        ''' share a slot. Entries are only ever replaced, and a closed form no longer blocks because
        ''' it is not visible.
        ''' </summary>
        Private Shared ms_Open As New Dictionary(Of Type, Form)

        ''' <summary>
        ''' Read twice: while the form is built, to load fields, defaults and lists, and again on
        ''' Finish, to open a separate connection for the save.
        ''' </summary>
        Public Property ConnectString As String = ""
        Public Property ParentMDIForm As Form
        Public Property ShowAsModal As Boolean

        Friend MustOverride ReadOnly Property Title As String
        ''' <summary>The fields of the wizard's form; cn is open, to read defaults from the data file.</summary>
        Friend MustOverride Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
        ''' <summary>Saves the collected values (empty ones are DBNull) in one transaction.</summary>
        Friend MustOverride Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))

        ''' <summary>
        ''' Building the form already reads the fields from the data file. It is then recorded for
        ''' its type and either blocks in ShowDialog (and is disposed when that returns) or is shown
        ''' and left open.
        ''' </summary>
        Public Sub LaunchMe()
            Dim f As Form = Nothing
            If ms_Open.TryGetValue(Me.GetType, f) AndAlso f.Visible Then
                Throw New InvalidOperationException("Form that is already visible cannot be displayed as a modal dialog box. Set the form's visible property to false before calling showDialog.")
            End If
            f = New frmRecordWizard(Me)
            ms_Open(Me.GetType) = f
            If ShowAsModal Then
                f.ShowDialog(ParentMDIForm)
                f.Dispose()
            Else
                ' A modeless form becomes an MDI child only when the owner is an MDI container;
                ' otherwise it shows as a free window.
                If ParentMDIForm IsNot Nothing AndAlso ParentMDIForm.IsMdiContainer Then f.MdiParent = ParentMDIForm
                f.Show()
            End If
        End Sub

        ' ---- helpers of the wizards' Save ----

        ''' <summary>INSERT INTO table (names) VALUES (?, ...): pairs are column, value, column, value ...</summary>
        Friend Shared Sub Insert(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal table As String, ByVal ParamArray pairs() As Object)
            Dim cols As New List(Of String)
            Dim cmd As New OleDbCommand("", cn, tr)
            ' Pairs must be even in count: each step reads a column name at i and its value at i +
            ' 1. OleDb binds ? marks by position, so adding values in column order is what ties
            ' each value to its column; the names @p0, @p2 … are only labels.
            For i As Integer = 0 To pairs.Length - 1 Step 2
                cols.Add("[" & CStr(pairs(i)) & "]")
                ' A Nothing value is sent as DBNull, which writes a database null.
                cmd.Parameters.AddWithValue("@p" & i, If(pairs(i + 1), DBNull.Value))
            Next
            ' For example, pairs "A", 1, "B", Nothing give INSERT INTO [T] ([A], [B]) VALUES (?,
            ' ?) with 1 and DBNull. Table and column names go into the text in brackets, not as
            ' parameters.
            cmd.CommandText = "INSERT INTO [" & table & "] (" & String.Join(", ", cols.ToArray) & ") VALUES (" & Marks(cols.Count) & ")"
            cmd.ExecuteNonQuery()
        End Sub

        ''' <summary>UPDATE table SET pairs WHERE keyColumn = keyValue; returns the number of rows changed.</summary>
        Friend Shared Function Update(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal table As String, ByVal keyColumn As String, ByVal keyValue As Object, ByVal ParamArray pairs() As Object) As Integer
            Dim sets As New List(Of String)
            Dim cmd As New OleDbCommand("", cn, tr)
            For i As Integer = 0 To pairs.Length - 1 Step 2
                sets.Add("[" & CStr(pairs(i)) & "] = ?")
                cmd.Parameters.AddWithValue("@p" & i, If(pairs(i + 1), DBNull.Value))
            Next
            ' The key is added after all SET values because its ? comes last, in the WHERE clause.
            cmd.Parameters.AddWithValue("@key", keyValue)
            cmd.CommandText = "UPDATE [" & table & "] SET " & String.Join(", ", sets.ToArray) & " WHERE [" & keyColumn & "] = ?"
            Return cmd.ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' For example, n = 3 gives "?, ?, ?".
        ''' </summary>
        Private Shared Function Marks(ByVal n As Integer) As String
            Dim s(n - 1) As String
            For i As Integer = 0 To n - 1
                s(i) = "?"
            Next
            Return String.Join(", ", s)
        End Function

        ''' <summary>Stops the save when the table holds the ID already.</summary>
        Friend Shared Sub CheckNew(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal table As String, ByVal keyColumn As String, ByVal id As String)
            ' Runs inside the save's transaction. A WizardMessage from here makes cmdFinish_Click
            ' roll back and show the text. Callers upper-case the ID first, so the value compared
            ' is the one that would be stored.
            Dim cmd As New OleDbCommand("SELECT COUNT(*) FROM [" & table & "] WHERE [" & keyColumn & "] = ?", cn, tr)
            cmd.Parameters.AddWithValue("@id", id)
            If CInt(cmd.ExecuteScalar()) > 0 Then
                Throw New WizardMessage("The ID " & id & " already exists. Please enter a different ID.")
            End If
        End Sub

        ''' <summary>
        ''' Adds the new record to every group that includes all (IncludesAll = -1), as the program's
        ''' own screens do for a new record.
        ''' </summary>
        Friend Shared Sub AddToAllGroups(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal groupTable As String, ByVal groupColumn As String, ByVal detailTable As String, ByVal detailKey As String, ByVal recordColumn As String, ByVal id As String, Optional ByVal extraCondition As String = "")
            Dim groups As New List(Of String)
            ' The group IDs are read into a list, and the reader is closed, before any insert runs
            ' on the same connection. extraCondition is appended to the WHERE clause as raw SQL,
            ' so it must begin with " AND".
            Using rd As OleDbDataReader = New OleDbCommand("SELECT [" & groupColumn & "] FROM [" & groupTable & "] WHERE IncludesAll = -1" & extraCondition, cn, tr).ExecuteReader()
                While rd.Read()
                    groups.Add(rd.GetValue(0).ToString)
                End While
            End Using
            For Each g As String In groups
                ' Each detail row gets a new GUID key, the record's ID, the group's ID as text and
                ' the current time.
                Insert(cn, tr, detailTable, detailKey, Guid.NewGuid, recordColumn, id, groupColumn, g, "LastUpdated", Now)
            Next
        End Sub

        ''' <summary>Code and sub joined as the program's screens join them into an ID (CODE:SUB).</summary>
        Friend Shared Function CodeID(ByVal code As Object, ByVal subCode As Object) As String
            ' For example, code "ab" with sub "1" gives "AB:1", and a blank sub (DBNull) gives
            ' "AB:", keeping the colon.
            Return (code.ToString & ":" & If(subCode Is DBNull.Value, "", subCode.ToString)).ToUpper
        End Function
    End Class

    ''' <summary>The wizard's one page: a caption and an input for each field, Finish and Cancel.</summary>
    Friend Class frmRecordWizard
        Inherits Form

        Private ReadOnly mo_Launcher As WizardLauncher
        Private mo_Fields As List(Of WizardField)
        Friend WithEvents cmdFinish As New Button
        Friend WithEvents cmdCancel As New Button

        Private Class LookupItem
            Public Value As String
            Public Text As String
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        ''' <summary>
        ''' The connection is open only while fields, defaults and lookup lists are read, and it is
        ''' closed before the form is shown.
        ''' </summary>
        Public Sub New(ByVal launcher As WizardLauncher)
            mo_Launcher = launcher
            Text = launcher.Title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False

            Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True, .Padding = New Padding(8)}
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 170))
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            Using cn As New OleDbConnection(launcher.ConnectString)
                cn.Open()
                mo_Fields = launcher.Fields(cn)
                ' Each field adds a caption label and then its input, so the two-column table puts
                ' them side by side, one row per field. Required captions get " *".
                For Each fld As WizardField In mo_Fields
                    fld.Control = MakeControl(cn, fld)
                    fld.Control.Name = fld.Key
                    grid.Controls.Add(New Label With {.Text = fld.Caption & If(fld.Required, " *", ""), .AutoSize = True, .Anchor = AnchorStyles.Left})
                    grid.Controls.Add(fld.Control)
                Next
            End Using

            ' Right-to-left flow puts Cancel, added first, at the far right, with Finish to its
            ' left.
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40, .Padding = New Padding(6)}
            cmdCancel.Text = "&Cancel"
            cmdFinish.Text = "&Finish"
            buttons.Controls.Add(cmdCancel)
            buttons.Controls.Add(cmdFinish)
            ' The Fill grid is added before the Bottom button panel, so docking gives the panel
            ' its strip first and the grid takes the space above it.
            Controls.Add(grid)
            Controls.Add(buttons)
            AcceptButton = cmdFinish
            CancelButton = cmdCancel
            ' The height is 80 plus 29 per field, capped at 600. For example, 11 fields give 399,
            ' while 20 fields would give 660 and are cut to 600, leaving the grid to scroll.
            ClientSize = New Size(480, Math.Min(600, 80 + 29 * mo_Fields.Count))
        End Sub

        Private Function MakeControl(ByVal cn As OleDbConnection, ByVal fld As WizardField) As Control
            Select Case fld.Kind
                Case FieldKind.Check
                    Return New CheckBox With {.Checked = CBool(If(fld.DefaultValue, False))}
                Case FieldKind.DateValue
                    Dim dtp As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 120}
                    ' Without a usable default, the picker keeps the current date, which ValueOf
                    ' then saves, since a picker is never empty.
                    If fld.DefaultValue IsNot Nothing AndAlso fld.DefaultValue IsNot DBNull.Value Then dtp.Value = CDate(fld.DefaultValue)
                    Return dtp
                Case FieldKind.Lookup
                    Dim cmb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 280}
                    ' The blank entry, with value "", is what lets an optional lookup save DBNull.
                    If Not fld.Required Then cmb.Items.Add(New LookupItem With {.Value = "", .Text = ""})
                    If fld.LookupValues IsNot Nothing Then
                        For Each s As String In fld.LookupValues
                            cmb.Items.Add(New LookupItem With {.Value = s, .Text = s})
                        Next
                    Else
                        ' Runs on the form's connection with no transaction. For example, a row
                        ' E01, Smith becomes value "E01" shown as "E01 - Smith"; with a single
                        ' column, the text is just the value.
                        Using rd As OleDbDataReader = New OleDbCommand(fld.LookupSQL, cn).ExecuteReader()
                            While rd.Read()
                                Dim it As New LookupItem With {.Value = rd.GetValue(0).ToString}
                                it.Text = it.Value
                                For i As Integer = 1 To rd.FieldCount - 1
                                    it.Text &= " - " & rd.GetValue(i).ToString
                                Next
                                cmb.Items.Add(it)
                            End While
                        End Using
                    End If
                    For Each it As LookupItem In cmb.Items
                        ' The default is compared as text without case; if several entries match,
                        ' the last one stays selected. With no match, the next line picks the
                        ' first entry: the blank one for optional lookups.
                        If fld.DefaultValue IsNot Nothing AndAlso String.Equals(it.Value, fld.DefaultValue.ToString, StringComparison.OrdinalIgnoreCase) Then cmb.SelectedItem = it
                    Next
                    If cmb.SelectedIndex < 0 AndAlso cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
                    Return cmb
                Case Else
                    Dim txt As New TextBox With {.Width = If(fld.Kind = FieldKind.Number, 120, 280)}
                    If fld.MaxLength > 0 Then txt.MaxLength = fld.MaxLength
                    If fld.DefaultValue IsNot Nothing AndAlso fld.DefaultValue IsNot DBNull.Value Then txt.Text = fld.DefaultValue.ToString
                    Return txt
            End Select
        End Function

        ''' <summary>The field's value: DBNull when empty, a Double for numbers, a Date, a Boolean.</summary>
        Private Function ValueOf(ByVal fld As WizardField) As Object
            ' Called only from cmdFinish_Click, once per field in list order, so a WizardMessage
            ' raised here is caught before any database work starts.
            Select Case fld.Kind
                Case FieldKind.Check
                    Return CType(fld.Control, CheckBox).Checked
                Case FieldKind.DateValue
                    ' Only the date part is kept.
                    Return CType(fld.Control, DateTimePicker).Value.Date
                Case FieldKind.Lookup
                    Dim it As LookupItem = CType(CType(fld.Control, ComboBox).SelectedItem, LookupItem)
                    ' Having nothing selected and choosing the blank entry both give DBNull.
                    If it Is Nothing OrElse it.Value = "" Then Return DBNull.Value
                    Return it.Value
                Case Else
                    Dim s As String = fld.Control.Text.Trim
                    If s = "" Then Return DBNull.Value
                    If fld.Kind = FieldKind.Number Then
                        ' IsNumeric and CDbl follow the current culture. For example, " 12.5 "
                        ' becomes 12.5, while "abc" shows "<caption> must be a number." and
                        ' nothing is saved.
                        If Not IsNumeric(s) Then Throw New WizardMessage(fld.Caption & " must be a number.")
                        Return CDbl(s)
                    End If
                    Return s
            End Select
        End Function

        Private Sub cmdFinish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFinish.Click
            ' Keys compare without case, so Save finds "ClientID" however it is spelled.
            Dim v As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            Try
                ' The first required field that is empty gets focus and stops the finish before
                ' any connection opens.
                For Each fld As WizardField In mo_Fields
                    v(fld.Key) = ValueOf(fld)
                    If fld.Required AndAlso v(fld.Key) Is DBNull.Value Then
                        fld.Control.Focus()
                        Throw New WizardMessage("Please enter " & fld.Caption & ".")
                    End If
                Next
                Using cn As New OleDbConnection(mo_Launcher.ConnectString)
                    cn.Open()
                    ' The duplicate checks, inserts and updates a wizard runs all share this
                    ' transaction, so they land together or not at all.
                    Dim tr As OleDbTransaction = cn.BeginTransaction()
                    Try
                        mo_Launcher.Save(cn, tr, v)
                        tr.Commit()
                    Catch
                        ' Any failure, including a WizardMessage, rolls back before the exception
                        ' moves on; only WizardMessage is caught below.
                        tr.Rollback()
                        Throw
                    End Try
                End Using
            Catch ex As WizardMessage
                ' The form stays open with the values as entered, so the user can correct them and
                ' press Finish again.
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class

End Namespace
