Option Strict Off
Option Explicit On

''' <summary>
''' The windows the program keeps track of itself (the timers add and remove themselves).
''' </summary>
Public Class FormsCollection
    Inherits System.Collections.ObjectModel.Collection(Of Form)
End Class

''' <summary>
''' Thrown to leave a screen's constructor or procedure when the user has been told why (e.g. no
''' permission), so the catch only has to clean up.
''' </summary>
Public Class CustomException
    Inherits Exception
End Class

''' <summary>
''' The project and client a generated document belongs to, for building its folder.
''' </summary>
Public Structure RepItems
    Dim ProjectID As String
    Dim ProjectCode As String
    Dim ProjectName As String
    Dim ProjectManager As String
    Dim ClientID As String
    Dim ClientName As String
    Dim ClientCompany As String
End Structure

''' <summary>
''' Checks the form of an e-mail address.
''' </summary>
Public Class IsValidEmail
    ''' <summary>
    ''' True for one name@domain.tld address, e.g. "ann@example.com"; False for "ann@example" or
    ''' "ann example.com".
    ''' </summary>
    Public Function emailAddress(ByVal Address As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(Trim(Address & ""), "^[^@\s]+@[^@\s]+\.[^@\s.]+$")
    End Function
End Class

''' <summary>
''' Grid helpers of the screens' toolbars: fit the columns to their contents and find a row.
''' </summary>
Public Class clsCustomizeGridControl

    ''' <summary>
    ''' Sizes every visible column of band 0 (or of bands 0 to LastBand) to its contents; with
    ''' pb_AllRows all rows are measured, otherwise only the rows in view.
    ''' </summary>
    Public Sub PerformBestFit(ByVal pGrid As Object, ByVal pb_AllRows As Boolean)
        PerformBestFit(pGrid, 0, pb_AllRows)
    End Sub

    Public Sub PerformBestFit(ByVal pGrid As Object, ByVal LastBand As Integer, ByVal pb_AllRows As Boolean)
        Dim li_Band As Integer
        Dim li_Width As Integer
        Dim li_Rows As Integer

        For li_Band = 0 To LastBand
            For Each lo_Col As Object In pGrid.DisplayLayout.Bands(li_Band).Columns
                If lo_Col.Hidden Then Continue For
                li_Width = TextRenderer.MeasureText(lo_Col.Header.Caption & "", pGrid.Font).Width
                ' Without pb_AllRows only the first screenful of rows is measured.
                li_Rows = pGrid.Rows.Count
                If Not pb_AllRows And li_Rows > 40 Then li_Rows = 40
                If li_Band = 0 Then
                    For i As Integer = 0 To li_Rows - 1
                        li_Width = Math.Max(li_Width, TextRenderer.MeasureText(pGrid.Rows.Item(i).Cells(lo_Col.Key).Text & "", pGrid.Font).Width)
                    Next
                End If
                lo_Col.Width = li_Width + 12
            Next
        Next
    End Sub

    ''' <summary>
    ''' Activates the first row after the active one (wrapping round) in which one of the columns
    ''' contains the text, ignoring case. Returns False when no row does.
    ''' </summary>
    Public Function SearchInGrid(ByVal pGrid As Object, ByVal SearchText As String, ByVal Columns() As String) As Boolean
        Dim li_Start As Integer = 0
        Dim li_Count As Integer = pGrid.Rows.Count
        Dim li_Row As Integer
        Dim lo_Row As Object

        If SearchText = "" Or li_Count = 0 Then Return False
        If Not pGrid.ActiveRow Is Nothing Then li_Start = pGrid.ActiveRow.Index + 1
        For i As Integer = 0 To li_Count - 1
            li_Row = (li_Start + i) Mod li_Count
            lo_Row = pGrid.Rows.Item(li_Row)
            For Each ls_Col As String In Columns
                If (lo_Row.Cells(ls_Col).Text & "").IndexOf(SearchText, StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                    pGrid.ActiveRow = lo_Row
                    pGrid.ActiveRowScrollRegion.ScrollRowIntoView(lo_Row)
                    Return True
                End If
            Next
        Next
        Return False
    End Function

End Class

''' <summary>
''' Shows a screen's grid in the print preview, with a header and a footer line on each page.
''' Unit is the measure of the page settings, which the preview keeps as it has them.
''' </summary>
Public Class clsCustomizePrintPreviewControl

    Public Enum BQUnit
        Inch = 1
    End Enum

    Private fs_Header As String
    Private fs_Footer As String

    Public Sub InfragisticsPrintPreview(ByVal pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal Header As String, ByVal Footer As String, ByVal Unit As BQUnit)
        fs_Header = Header
        fs_Footer = Footer
        AddHandler pGrid.InitializePrintPreview, AddressOf fp_InitializePrintPreview
        Try
            pGrid.PrintPreview()
        Finally
            RemoveHandler pGrid.InitializePrintPreview, AddressOf fp_InitializePrintPreview
        End Try
    End Sub

    Private Sub fp_InitializePrintPreview(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelablePrintPreviewEventArgs)
        e.DefaultLogicalPageLayoutInfo.PageHeader = fs_Header
        e.DefaultLogicalPageLayoutInfo.PageFooter = fs_Footer
    End Sub

End Class

''' <summary>
''' Sets up the grids' custom row filter dialog (BeforeCustomRowFilterDialog) with a caption and
''' width, or the filter drop-down (BeforeRowFilterDropDown) to offer the custom filter.
''' </summary>
Public Class clsCustomFilter

    Public Sub New(ByVal e As Object, Optional ByVal Caption As String = "Custom Filter", Optional ByVal DialogWidth As Integer = 300)
        If TypeOf e Is Infragistics.Win.UltraWinGrid.BeforeCustomRowFilterDialogEventArgs Then
            e.CustomRowFiltersDialog.Text = Caption
            e.CustomRowFiltersDialog.Width = DialogWidth
        End If
    End Sub

End Class

''' <summary>
''' Positions in the custom label arrays (gs_Project_CusLabels, gs_Client_CusLabels, ...).
''' </summary>
Public NotInheritable Class ModGLabels
    Public Enum Project
        Singular = 0
    End Enum
    Public Enum Client
        Singular = 0
    End Enum
End Class

Module SharedFunctions

    ''' <summary>
    ''' Fills a folder pattern from Preferences (e.g. "...\Client Files\{CLIENTCOMPANY}\{PROJECTNAME}")
    ''' with the document's client and project; the codes ignore case.
    ''' </summary>
    Public Function gf_funGetPath(ByVal FolderPattern As String, ByVal Items As RepItems) As String
        Dim ls_Path As String = FolderPattern & ""
        Dim lo_Codes(,) As String = {{"{CLIENTID}", Items.ClientID}, {"{CLIENTNAME}", Items.ClientName}, {"{CLIENTCOMPANY}", Items.ClientCompany}, _
                                    {"{PROJECTID}", Items.ProjectID}, {"{PROJECTCODE}", Items.ProjectCode}, {"{PROJECTNAME}", Items.ProjectName}, {"{PROJECTMANAGER}", Items.ProjectManager}}

        For i As Integer = 0 To lo_Codes.GetUpperBound(0)
            ls_Path = Microsoft.VisualBasic.Replace(ls_Path, lo_Codes(i, 0), gf_CleanFileName(Trim(lo_Codes(i, 1) & "")), 1, -1, CompareMethod.Text)
        Next
        Return ls_Path
    End Function

End Module
