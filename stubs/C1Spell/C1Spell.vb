' Small replacement for the ComponentOne spell checker (C1.Win.C1Spell): checks the words of a
' control's text against its main dictionary (MainDictFile, or the system word list
' /usr/share/dict/words from Debian's wamerican) and its custom dictionary files (a word a line),
' counts the words found in neither, and underlines them in a RichTextBox with UnderlineColor.
' CheckTyping does the same as the user types, as TypingErrorAction says.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace C1.Win.C1Spell

    Public Enum TypingErrorActionEnum
        Never
        ShowDialog
        HighlightIncorrectWordOnTyping
    End Enum

    Public Enum UnderlineStyleEnum
        Colored
        Wavy
    End Enum

    Public Class TypingErrorEventArgs
        Inherits EventArgs
        Public Property Word As String
    End Class

    Public Class DialogProperties
        Public Property Font As Drawing.Font
        Public Property Location As Drawing.Point
        Public Property Title As String = ""
    End Class

    Public Class C1Spell
        Inherits System.ComponentModel.Component

        Private Const SystemWordList As String = "/usr/share/dict/words"
        Private m_CustomDictFiles As String() = New String() {}
        Private m_Typing As Control

        Public Event TypingError(ByVal sender As Object, ByVal e As TypingErrorEventArgs)

        Public Property MainDictFile As String = ""
        Public Property DialogProp As New DialogProperties
        Public Property DialogChangedWord As String = ""
        Public Property IntegerTag As Integer
        Public Property Tag As String = ""
        Public Property UnderlineColor As Drawing.Color = Drawing.Color.Red
        Public Property UnderlineStyle As UnderlineStyleEnum
        Public Property TypingErrorAction As TypingErrorActionEnum
        Public ReadOnly Property BadWordCount As Integer

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property CustomDictFiles As String()
            Get
                Return m_CustomDictFiles
            End Get
            Set(ByVal value As String())
                m_CustomDictFiles = If(value, New String() {})
            End Set
        End Property

        Public Property CustomDictFilesCount As Integer
            Get
                Return m_CustomDictFiles.Length
            End Get
            Set(ByVal value As Integer)
                Array.Resize(m_CustomDictFiles, value)
            End Set
        End Property

        ''' <summary>Checks every word of the control's text; BadWordCount tells how many are not in the dictionaries.</summary>
        Public Sub CheckControl(ByVal ctrl As Control)
            Dim bad As List(Of Match) = BadWords(ctrl.Text)
            _BadWordCount = bad.Count
            Underline(ctrl, bad)
        End Sub

        ''' <summary>Checks the control's words as the user types them.</summary>
        Public Sub CheckTyping(ByVal ctrl As Control)
            If m_Typing IsNot Nothing Then RemoveHandler m_Typing.TextChanged, AddressOf Typed
            m_Typing = ctrl
            AddHandler ctrl.TextChanged, AddressOf Typed
        End Sub

        Private Sub Typed(ByVal sender As Object, ByVal e As EventArgs)
            If TypingErrorAction = TypingErrorActionEnum.Never Then Exit Sub
            Dim ctrl As Control = CType(sender, Control)
            Dim bad As List(Of Match) = BadWords(ctrl.Text)
            If bad.Count = 0 Then Exit Sub
            If TypingErrorAction = TypingErrorActionEnum.HighlightIncorrectWordOnTyping Then Underline(ctrl, bad)
            RaiseEvent TypingError(Me, New TypingErrorEventArgs With {.Word = bad(bad.Count - 1).Value})
        End Sub

        Private Function BadWords(ByVal text As String) As List(Of Match)
            Dim words As HashSet(Of String) = Dictionary()
            Dim bad As New List(Of Match)
            For Each m As Match In Regex.Matches(If(text, ""), "[A-Za-z]+('[A-Za-z]+)?")
                If Not words.Contains(m.Value) Then bad.Add(m)
            Next
            Return bad
        End Function

        Private Function Dictionary() As HashSet(Of String)
            Dim words As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim files As New List(Of String)(m_CustomDictFiles)
            files.Add(If(MainDictFile <> "", MainDictFile, SystemWordList))
            For Each f As String In files
                If f <> "" AndAlso File.Exists(f) Then words.UnionWith(File.ReadAllLines(f))
            Next
            Return words
        End Function

        Private Sub Underline(ByVal ctrl As Control, ByVal bad As List(Of Match))
            Dim rtb As RichTextBox = TryCast(ctrl, RichTextBox)
            If rtb Is Nothing Then Exit Sub
            Dim start As Integer = rtb.SelectionStart, length As Integer = rtb.SelectionLength
            For Each m As Match In bad
                rtb.Select(m.Index, m.Length)
                rtb.SelectionColor = UnderlineColor
                rtb.SelectionFont = New Drawing.Font(rtb.Font, rtb.Font.Style Or Drawing.FontStyle.Underline)
            Next
            rtb.Select(start, length)
        End Sub
    End Class

End Namespace
