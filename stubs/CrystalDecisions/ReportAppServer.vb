' Plain stand-in for Crystal Reports' ReportAppServer object model (no renderer here): the client
' document of a report, whose tables are the report's tables found by alias and whose fields are
' found by name (-1 when absent).
Namespace CrystalDecisions.ReportAppServer.DataDefModel

    Public Enum CrFieldDisplayNameTypeEnum
        crFieldDisplayNameName
    End Enum

    Public Enum CeLocale
        ceLocaleEnglishUS
    End Enum

    Public Class Fields
        Inherits System.Collections.Generic.List(Of String)

        Public Function Find(ByVal name As String, ByVal displayType As CrFieldDisplayNameTypeEnum, ByVal locale As CeLocale) As Integer
            Return FindIndex(Function(f) String.Equals(f, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class Table
        Public Property [Alias] As String = ""
        Public ReadOnly Property DataFields As New Fields
    End Class

    Public Class Tables
        Inherits System.Collections.Generic.List(Of Table)

        Public Function FindByAlias(ByVal tableAlias As String) As Integer
            Return FindIndex(Function(t) String.Equals(t.[Alias], tableAlias, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

End Namespace

Namespace CrystalDecisions.ReportAppServer.Controllers

    Public Class DatabaseController
        Public ReadOnly Property Database As New DataDefModel.Database
    End Class

End Namespace

Namespace CrystalDecisions.ReportAppServer.ClientDoc

    Public Class ISCDReportClientDocument
        Public ReadOnly Property DatabaseController As New Controllers.DatabaseController

        Friend Sub New(ByVal reportDatabase As CrystalReports.Engine.Database)
            For Each t As CrystalReports.Engine.Table In reportDatabase.Tables
                ' Each table gets only its alias here and its DataFields stay empty, so Find gives
                ' -1 for every field name, unlike Crystal Reports, where a table's DataFields list
                ' its fields.
                DatabaseController.Database.Tables.Add(New DataDefModel.Table With {.[Alias] = t.Name})
            Next
        End Sub
    End Class

End Namespace
