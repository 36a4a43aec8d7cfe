' Plain stand-in for the Word host program (Microsoft.Office.Interop.Word); Word is not rebuilt
' here. A document holds the text it is given and SaveAs writes that text to the named file.
Namespace Microsoft.Office.Interop.Word

    Public Class Range
        Public Property Text As String = ""
    End Class

    Public Class Document
        Public ReadOnly Property Content As New Range

        Public Sub SaveAs(ByVal FileName As String)
            IO.File.WriteAllText(FileName, Content.Text)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Documents
        Inherits System.Collections.ObjectModel.Collection(Of Document)

        Public Overloads Function Add() As Document
            Dim doc As New Document
            MyBase.Add(doc)
            Return doc
        End Function
    End Class

    Public Class Application
        Public ReadOnly Property Documents As New Documents
        Public Property Visible As Boolean

        Public Sub Quit()
            Documents.Clear()
        End Sub
    End Class

End Namespace
