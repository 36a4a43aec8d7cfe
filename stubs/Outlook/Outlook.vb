' Plain stand-in for the Outlook host program (Microsoft.Office.Interop.Outlook); Outlook is not
' rebuilt here. Its session holds one store with an Inbox and a Sent Items folder, all mail
' folders and all empty, so the program's mail view reads them and finds no mail.
Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
    End Enum

    Public Class Recipient
        Public Property Address As String = ""
    End Class

    Public Class Recipients
        Inherits ItemList(Of Recipient)
    End Class

    Public Class Attachments
        Inherits ItemList(Of Object)
    End Class

    ''' <summary>A 1-based collection, as Outlook's are.</summary>
    Public Class ItemList(Of T)
        Protected ReadOnly List As New System.Collections.Generic.List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return List(index - 1)
            End Get
        End Property
    End Class

    Public Class MailItem
        Public Property EntryID As String = Guid.NewGuid().ToString("N")
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public Property SenderName As String = ""
        Public Property [To] As String = ""
        Public Property ReceivedTime As Date
        Public Property SentOn As Date
        Public ReadOnly Property Attachments As New Attachments
        Public ReadOnly Property Recipients As New Recipients

        Public Sub Display()
            ' Display only shows the body in a message box captioned with the subject, while
            ' Outlook opens the item in its own window.
            MessageBox.Show(Body, Subject)
        End Sub
    End Class

    Public Class _Items
        Inherits ItemList(Of MailItem)

        ''' <summary>The folders hold no mail, so every restriction is empty too.</summary>
        Public Function Restrict(ByVal filter As String) As _Items
            ' The filter is ignored and an empty collection comes back, while Outlook returns the
            ' items that match the filter.
            Return New _Items
        End Function
    End Class

    Public Class Folders
        Inherits ItemList(Of MAPIFolder)

        Friend Sub Add(ByVal folder As MAPIFolder)
            List.Add(folder)
        End Sub
    End Class

    Public Class MAPIFolder
        Public Property Name As String = ""
        Public Property EntryID As String = Guid.NewGuid().ToString("N")
        Public Property DefaultItemType As OlItemType = OlItemType.olMailItem
        Public ReadOnly Property Folders As New Folders
        Public ReadOnly Property Items As New _Items
    End Class

    Public Class _NameSpace
        Public ReadOnly Property Folders As New Folders

        Public Sub New()
            Dim store As New MAPIFolder With {.Name = "Personal Folders"}
            store.Folders.Add(New MAPIFolder With {.Name = "Inbox"})
            store.Folders.Add(New MAPIFolder With {.Name = "Sent Items"})
            Folders.Add(store)
        End Sub

        Public Function GetFolderFromID(ByVal entryID As String) As MAPIFolder
            Dim f As MAPIFolder = Find(Folders, entryID)
            If f Is Nothing Then Throw New System.Runtime.InteropServices.COMException("The folder could not be found.")
            Return f
        End Function

        Private Shared Function Find(ByVal folders As Folders, ByVal entryID As String) As MAPIFolder
            For i As Integer = 1 To folders.Count
                If folders(i).EntryID = entryID Then Return folders(i)
                Dim f As MAPIFolder = Find(folders(i).Folders, entryID)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function
    End Class

    Public Class [NameSpace]
        Inherits _NameSpace

        ''' <summary>No mail exists, so no item is found.</summary>
        Public Function GetItemFromID(ByVal entryID As String) As MailItem
            ' This always throws, while Outlook returns the item that has the entry ID.
            Throw New System.Runtime.InteropServices.COMException("The item could not be found.")
        End Function
    End Class

    Public Class _Application
        Private ReadOnly m_Session As New [NameSpace]

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return m_Session
            End Get
        End Property

        Public Function GetNamespace(ByVal type As String) As [NameSpace]
            ' The type argument is ignored here, while Outlook supports only "MAPI".
            Return m_Session
        End Function
    End Class

    Public Class Application
        Inherits _Application
    End Class

End Namespace
