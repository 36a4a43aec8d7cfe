' Plain stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine); no report
' renderer exists here. A ReportDocument keeps what the program sets on it (the file loaded, the
' record selection formula, formula fields, table log-on info, print and export options);
' Export and PrintToPrinter write a plain text file that names the report and lists those settings.
' The report files shipped are placeholders, so a loaded report has no sections or formula fields of
' its own (a formula field the program sets by name is kept as it is set), and tables only for the
' groups its file lists, a line "Group {Table.Field}" each (the viewer lists the groups' values).
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private ReadOnly m_DataDefinition As New DataDefinition
        Private ReadOnly m_ReportDefinition As New ReportDefinition
        Private ReadOnly m_Database As New Database
        Private ReadOnly m_ExportOptions As New ExportOptions
        Private ReadOnly m_PrintOptions As New PrintOptions
        Private m_FileName As String = ""

        Public ReadOnly Property FileName As String
            Get
                Return m_FileName
            End Get
        End Property
        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return m_DataDefinition
            End Get
        End Property
        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return m_ReportDefinition
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return m_Database
            End Get
        End Property
        Public ReadOnly Property ExportOptions As ExportOptions
            Get
                Return m_ExportOptions
            End Get
        End Property
        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return m_PrintOptions
            End Get
        End Property
        Public ReadOnly Property ReportClientDocument As ReportAppServer.ClientDoc.ISCDReportClientDocument
            Get
                Return New ReportAppServer.ClientDoc.ISCDReportClientDocument(m_Database)
            End Get
        End Property

        ''' <summary>The report's groups, "{Table.Field}" each: a line "Group {Table.Field}" of its file; the group's table is one of the report's tables.</summary>
        Public ReadOnly Property GroupFields As New List(Of String)

        Public Sub Load(ByVal filename As String)
            ' A missing file throws FileNotFoundException in this stub, whereas Crystal Reports
            ' throws its own LoadSaveReportException for a report it cannot load.
            If Not File.Exists(filename) Then Throw New FileNotFoundException("Load report failed.", filename)
            m_FileName = filename
            For Each ls_Line As String In File.ReadAllLines(filename)
                If Not (ls_Line.StartsWith("Group {") AndAlso ls_Line.EndsWith("}") AndAlso ls_Line.Contains(".")) Then Continue For
                GroupFields.Add(ls_Line.Substring(6))
                Dim ls_Table As String = ls_Line.Substring(7, ls_Line.IndexOf(".") - 7)
                If Not m_Database.Tables.Any(Function(t) t.Name = ls_Table) Then m_Database.Tables.Add(New Table With {.Name = ls_Table})
            Next
        End Sub

        ''' <summary>
        ''' Close does nothing in this stub, while Crystal Reports closes the report and frees what
        ''' the document holds.
        ''' </summary>
        Public Sub Close()
        End Sub

        ''' <summary>The report's name and every setting the program made on it, one a line.</summary>
        Public Function Describe() As String
            Dim sb As New StringBuilder
            sb.AppendLine("Report: " & m_FileName)
            sb.AppendLine("Record selection: " & m_DataDefinition.RecordSelectionFormula)
            For Each f As FormulaFieldDefinition In m_DataDefinition.FormulaFields
                sb.AppendLine("Formula " & f.Name & " = " & f.Text)
            Next
            For Each t As Table In m_Database.Tables
                sb.AppendLine("Table " & t.Name & ": " & t.LogOnInfo.ConnectionInfo.ServerName)
            Next
            If m_PrintOptions.PrinterName <> "" Then sb.AppendLine("Printer: " & m_PrintOptions.PrinterName)
            Return sb.ToString()
        End Function

        Public Sub Export()
            ' Only these two destination types write anything here, and the export format set in
            ' ExportFormatType is never read, unlike Crystal Reports, which renders the report in
            ' the chosen format to the chosen destination.
            Select Case m_ExportOptions.ExportDestinationType
                Case ExportDestinationType.DiskFile
                    File.WriteAllText(CType(m_ExportOptions.DestinationOptions, DiskFileDestinationOptions).DiskFileName, Describe())
                Case ExportDestinationType.MicrosoftMail
                    ' No mail client here: the message is written to a file in the temporary folder.
                    Dim m As MicrosoftMailDestinationOptions = CType(m_ExportOptions.DestinationOptions, MicrosoftMailDestinationOptions)
                    File.WriteAllText(Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(m_FileName) & ".mail.txt"),
                        "To: " & m.MailToList & vbCrLf & "CC: " & m.MailCCList & vbCrLf & "Subject: " & m.MailSubject & vbCrLf & m.MailMessage & vbCrLf & vbCrLf & Describe())
            End Select
        End Sub

        ''' <summary>No printer here: writes the printed report's file to the temporary folder.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            ' The collated argument is ignored here, while Crystal Reports uses it when printing
            ' several copies.
            File.WriteAllText(Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(m_FileName) & ".print.txt"),
                Describe() & "Copies: " & nCopies & ", pages " & startPageN & " to " & endPageN & vbCrLf)
        End Sub
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
    End Class

    Public Class DataDefinition
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
        Public Property RecordSelectionFormula As String = ""
    End Class

    Public Class FormulaFieldDefinition
        Public Property Name As String = ""
        Public Property Text As String = ""
    End Class

    Public Class FormulaFieldDefinitions
        Inherits System.Collections.ObjectModel.Collection(Of FormulaFieldDefinition)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                For Each f As FormulaFieldDefinition In Me
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                ' An unknown name adds a new formula field here, while Crystal Reports throws for
                ' a formula field name the report does not have.
                Dim n As New FormulaFieldDefinition With {.Name = name}
                Add(n)
                Return n
            End Get
        End Property
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    Public Class Tables
        Inherits System.Collections.ObjectModel.Collection(Of Table)
    End Class

    Public Class Table
        Public Property Name As String = ""
        Public Property LogOnInfo As New TableLogOnInfo

        Public Sub ApplyLogOnInfo(ByVal info As TableLogOnInfo)
            LogOnInfo = info
        End Sub
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class

    Public Class Sections
        Inherits System.Collections.ObjectModel.Collection(Of Section)
    End Class

    Public Class Section
        Public ReadOnly Property ReportObjects As New ReportObjects
    End Class

    Public Class ReportObjects
        Inherits System.Collections.ObjectModel.Collection(Of ReportObject)
    End Class

    Public Class Border
        Public Property HasDropShadow As Boolean
    End Class

    Public Class ObjectFormat
        Public Property HorizontalAlignment As Alignment = Alignment.DefaultAlign
        Public Property EnableCanGrow As Boolean
    End Class

    Public MustInherit Class ReportObject
        Public MustOverride ReadOnly Property Kind As ReportObjectKind
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Width As Integer
        Public ReadOnly Property Border As New Border
        Public ReadOnly Property ObjectFormat As New ObjectFormat
    End Class

    Public Class FieldDefinition
        Public Property Name As String = ""
    End Class

    Public Class FieldObject
        Inherits ReportObject
        Public Property Font As Drawing.Font = Control.DefaultFont
        Public Property DataSource As New FieldDefinition
        Public Overrides ReadOnly Property Kind As ReportObjectKind
            Get
                Return ReportObjectKind.FieldObject
            End Get
        End Property
        Public Sub ApplyFont(ByVal font As Drawing.Font)
            Me.Font = font
        End Sub
    End Class

    Public Class TextObject
        Inherits ReportObject
        Public Property Font As Drawing.Font = Control.DefaultFont
        Public Property Text As String = ""
        Public Overrides ReadOnly Property Kind As ReportObjectKind
            Get
                Return ReportObjectKind.TextObject
            End Get
        End Property
        Public Sub ApplyFont(ByVal font As Drawing.Font)
            Me.Font = font
        End Sub
    End Class

    Public Class SubreportObject
        Inherits ReportObject
        Public Property SubreportName As String = ""
        Public Property Subreport As New ReportDocument
        Public Overrides ReadOnly Property Kind As ReportObjectKind
            Get
                Return ReportObjectKind.SubreportObject
            End Get
        End Property
        ''' <summary>
        ''' The name argument is ignored and the one Subreport is always returned, while Crystal
        ''' Reports opens the subreport with that name.
        ''' </summary>
        Public Function OpenSubreport(ByVal name As String) As ReportDocument
            Return Subreport
        End Function
    End Class

End Namespace
