' Plain stand-in for Crystal Reports' CrystalDecisions.Shared types (no report renderer here):
' log-on information, export options and the enums the program sets on a report.
Namespace CrystalDecisions.Shared

    Public Enum ReportObjectKind
        FieldObject
        TextObject
        SubreportObject
    End Enum

    Public Enum Alignment
        DefaultAlign
        LeftAlign
        HorizontalCenterAlign
        RightAlign
    End Enum

    ''' <summary>
    ''' Only PDF here; the Crystal Reports enum also has Excel and Word formats.
    ''' </summary>
    Public Enum ExportFormatType
        PortableDocFormat
    End Enum

    Public Enum ExportDestinationType
        DiskFile
        MicrosoftMail
    End Enum

    ''' <summary>
    ''' The Crystal Reports ConnectionInfo also has DatabaseName and UserID.
    ''' </summary>
    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property Password As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Class TableLogOnInfos
        Inherits System.Collections.Generic.List(Of TableLogOnInfo)
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String = ""
    End Class

    Public Class MicrosoftMailDestinationOptions
        Public Property MailToList As String = ""
        Public Property MailCCList As String = ""
        Public Property MailSubject As String = ""
        Public Property MailMessage As String = ""
    End Class

    Public Class ExportOptions
        Public Property DestinationOptions As Object
        Public Property ExportFormatType As ExportFormatType
        Public Property ExportDestinationType As ExportDestinationType
    End Class

End Namespace
