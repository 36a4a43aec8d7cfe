' Locates a row in an UltraGrid from the text typed into a text box, then scrolls to it and makes
' it the active, selected row. It tries a grid column filter first. Failing that, it runs
' DataTable.Select probes on up to four columns, prefix before substring, and may repeat them over
' the named phase tables of the same DataSet. A hit from a phase table is resolved through the
' Project table's ParentProjectID chain so the grid can be walked down its child bands to the
' nested row.
#Region " Imports "

Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinCalcManager
Imports Infragistics.Win.FormattedLinkLabel
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinScrollBar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinTabbedMdi
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinTree
Imports System.Runtime.InteropServices

#End Region

Partial Module mdlGProc

#Region " Functions "
    ''' <summary>
    ''' Returns True when a row was found and selected. Without pSQL the grid's DataSource must be a
    ''' DataTable. With pSQL the probes run against that query's rows through cnGlobal, while the
    ''' grid itself is still searched for the result.
    ''' </summary>
    Function gp_FindRow(ByRef gridName As UltraGrid, ByRef objTextBox As Object, ByVal SearchField1 As String, ByVal SearchField2 As String, Optional ByVal SearchField3 As String = "", Optional ByVal SearchField4 As String = "", Optional ByVal pSQL As String = "") As Boolean

        Dim wblnMatchFound As Boolean = False
        Dim wstrSearchString As String
        ' 0 means the starting table, and 1 to 3 pick PhaseTable3, PhaseTable2 and PhaseTable in
        ' turn. Any value above 0 turns on the parent-chain walk at Match.
        Dim wintPhaseNumber As Short = 0
        Dim j As Integer
        Dim wintRow As Integer
        Dim wrowData As DataRow()
        Dim wrowData2 As DataRow
        Dim wrowMatch As UltraGridRow
        Dim wrowFoundRow As UltraGridRow
        Dim twintFoundRowIndex As Integer

        Try

            Dim wdtbDataTable As New DataTable
            If pSQL = "" Then
                wdtbDataTable = gridName.DataSource
            Else
                Dim wdapDataAdapter As New OleDbDataAdapter(pSQL, cnGlobal)
                wdapDataAdapter.Fill(wdtbDataTable)
                wdapDataAdapter.Dispose()
            End If
            ' A grid with no data source leaves nothing to probe.
            If wdtbDataTable Is Nothing Then
                gp_FindRow = False
                Exit Function
            End If

            ' Fast path: a Like filter of the typed text plus * keeps only band-0 rows whose
            ' SearchField1 starts with it, and the first visible survivor is the hit.
            gridName.DisplayLayout.Bands(0).ColumnFilters(SearchField1).FilterConditions.Add(FilterComparisionOperator.Like, gf_CleanString2(objTextBox.text) & "*")

            If gridName.Rows.FilteredInRowCount > 0 Then
                wrowFoundRow = gridName.Rows.GetRowAtVisibleIndex(0)
                ' The filter is only a lookup. Clearing it shows every row again, while
                ' wrowFoundRow still refers to the hit so it can be scrolled to and selected.
                gridName.Rows.ColumnFilters.ClearAllFilters()
                gridName.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(wrowFoundRow)
                gridName.Select()
                gridName.ActiveRow = wrowFoundRow
                gridName.Rows(gridName.Rows.IndexOf(wrowFoundRow)).Selected = True
                If wrowFoundRow.Index <> 0 Then gridName.Rows(0).Selected = False
                gp_FindRow = True
                Exit Function
            End If

            gridName.Rows.ColumnFilters.ClearAllFilters()

            'look for an exact match search field 1
Probe:
            ' Each probe takes the first row returned and records its SearchField1 value,
            ' whichever column matched, because the grid is later searched on SearchField1. For
            ' typed text ab, a row holding abc wins over one holding cab, because the prefix probe
            ' runs first.
            wrowData = wdtbDataTable.Select(SearchField1 & " Like '" & gf_CleanString(objTextBox.Text) & "*'")

            For Each wrowData2 In wrowData
                gp_FindRow = True
                wstrSearchString = wrowData2.Item(SearchField1)
                GoTo Match
            Next

            If gp_FindRow = False Then
                wrowData = wdtbDataTable.Select(SearchField1 & " Like '*" & gf_CleanString(objTextBox.Text) & "*'")
                For Each wrowData2 In wrowData
                    gp_FindRow = True
                    wstrSearchString = wrowData2.Item(SearchField1)
                    GoTo Match
                Next
            Else
                GoTo Match
            End If

            ''look for a partial match search field 2 for entire string
            If gp_FindRow = False Then
                wrowData = wdtbDataTable.Select(SearchField2 & " Like '" & gf_CleanString(objTextBox.Text) & "*'")
                For Each wrowData2 In wrowData
                    gp_FindRow = True
                    wstrSearchString = wrowData2.Item(SearchField1)
                    GoTo Match
                Next
            Else
                GoTo Match
            End If

            ''look for a partial match search field 2
            If gp_FindRow = False Then
                wrowData = wdtbDataTable.Select(SearchField2 & " Like '*" & gf_CleanString(objTextBox.Text) & "*'")
                For Each wrowData2 In wrowData
                    gp_FindRow = True
                    wstrSearchString = wrowData2.Item(SearchField1)
                    GoTo Match
                Next
            Else
                GoTo Match
            End If

            ' Optional columns are probed only when named; an empty argument skips them.
            If SearchField3 <> "" Then
                'look for a exact match search field 3
                If gp_FindRow = False Then
                    wrowData = wdtbDataTable.Select(SearchField3 & " Like '" & gf_CleanString(objTextBox.Text) & "*'")
                    For Each wrowData2 In wrowData
                        gp_FindRow = True
                        wstrSearchString = wrowData2.Item(SearchField1)
                        GoTo Match
                    Next
                Else
                    GoTo Match
                End If

                ''look for a partial match
                If gp_FindRow = False Then
                    wrowData = wdtbDataTable.Select(SearchField3 & " Like '*" & gf_CleanString(objTextBox.Text) & "*'")
                    For Each wrowData2 In wrowData
                        gp_FindRow = True
                        wstrSearchString = wrowData2.Item(SearchField1)
                        GoTo Match
                    Next
                Else
                    GoTo Match
                End If
            End If
            If SearchField4 <> "" Then
                'look for a exact match search field 4
                If gp_FindRow = False Then
                    wrowData = wdtbDataTable.Select(SearchField4 & " Like '" & gf_CleanString(objTextBox.Text) & "*'")
                    For Each wrowData2 In wrowData
                        gp_FindRow = True
                        wstrSearchString = wrowData2.Item(SearchField1)
                        GoTo Match
                    Next
                Else
                    GoTo Match
                End If

                ''look for a partial match
                If gp_FindRow = False Then
                    wrowData = wdtbDataTable.Select(SearchField4 & " Like '*" & gf_CleanString(objTextBox.Text) & "*'")
                    For Each wrowData2 In wrowData
                        gp_FindRow = True
                        wstrSearchString = wrowData2.Item(SearchField1)
                        GoTo Match
                    Next
                Else
                    GoTo Match
                End If
            End If

            Try
                ' With no match in this table, move to the next phase table while phases remain. A
                ' DataSet of 4 tables allows phases 1 to 3, and one of 2 tables allows only phase
                ' 1. A table outside any DataSet, such as one filled from pSQL, throws here; the
                ' empty Catch drops the exception and the result is False.
                If wintPhaseNumber < wdtbDataTable.DataSet.Tables.Count - 1 Then
                    wintPhaseNumber += 1
                    Select Case wintPhaseNumber
                        Case 1
                            wdtbDataTable = wdtbDataTable.DataSet.Tables("PhaseTable3")
                        Case 2
                            wdtbDataTable = wdtbDataTable.DataSet.Tables("PhaseTable2")
                        Case 3
                            wdtbDataTable = wdtbDataTable.DataSet.Tables("PhaseTable")
                    End Select
                    ' Reruns every probe against the newly chosen table.
                    GoTo Probe
                End If
            Catch ex As Exception
            End Try

            gp_FindRow = False
            wdtbDataTable = Nothing
            wrowData = Nothing
            wrowData2 = Nothing
            Exit Function
Match:
            'set values and match up parent 
            Try
                ' A phase-table hit is found through its ancestor chain rather than among the top
                ' rows.
                If wintPhaseNumber > 0 Then
                    'if there is a parent project then do..
                    Dim IdArray(3) As String
                    Dim wstrSQLstmt As String
                    Dim wintNumberOfParentProjects As Short
                    Dim S As Short
                    Dim ParentID As String
                    ParentID = wstrSearchString
                    ' Walks up to four levels: IdArray(k) takes the current ID and the query
                    ' fetches its parent. A Nothing result compares equal to an empty string and
                    ' ends the chain. Example: hit C, C's parent B, B's parent A, A's parent empty
                    ' gives IdArray C, B, A and exits at k = 3 with ParentID = A.
                    For wintNumberOfParentProjects = 0 To 3
                        If ParentID <> "" Then
                            IdArray(wintNumberOfParentProjects) = ParentID
                        Else
                            ParentID = IdArray(wintNumberOfParentProjects - 1)
                            Exit For
                        End If
                        ' Doubling single quotes keeps an ID that contains one inside the SQL
                        ' literal.
                        wstrSQLstmt = "SELECT ParentProjectID FROM Project WHERE ProjectID = '" & IdArray(wintNumberOfParentProjects).Replace("'", "''") & "';"
                        ParentID = gf_ExecuteQueryScalar(wstrSQLstmt, cnGlobal)
                        ' At the fourth level the stored ID is kept as the top ancestor, and the
                        ' loop ends with the counter at 4.
                        If wintNumberOfParentProjects = 3 Then
                            ParentID = IdArray(wintNumberOfParentProjects)
                        End If
                    Next
                    ' A counter of 1 means the hit has no parent, so control falls through to the
                    ' flat search. Otherwise the top ancestor is looked up among band-0 rows.
                    If ParentID <> "" AndAlso wintNumberOfParentProjects > 1 Then
                        gridName.Rows.ColumnFilters(SearchField1).FilterConditions.Add(FilterComparisionOperator.Equals, ParentID)
                        wrowFoundRow = gridName.Rows.GetRowAtVisibleIndex(0)
                        gridName.Rows.ColumnFilters.ClearAllFilters()
                        ' Descends one child band per level, from IdArray(counter - 2) down to
                        ' IdArray(0). In the example the counter is 3, so S = 1 finds B under A
                        ' and S = 0 finds C under B.
                        For S = wintNumberOfParentProjects - 2 To 0 Step -1
                            If S <> wintNumberOfParentProjects - 2 Then
                                wrowFoundRow = wrowMatch
                            End If
                            ' Same filter-then-clear lookup, applied to the parent row's first
                            ' child band.
                            wrowFoundRow.ChildBands(0).Rows.ColumnFilters(SearchField1).FilterConditions.Add(FilterComparisionOperator.Equals, IdArray(S))
                            wrowMatch = wrowFoundRow.ChildBands(0).Rows.GetRowAtVisibleIndex(0)
                            wrowFoundRow.ChildBands(0).Rows.ColumnFilters.ClearAllFilters()
                            gridName.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(wrowMatch)
                            If S = 0 Then
                                wrowFoundRow = wrowMatch
                            End If
                        Next
                        gridName.Select()
                        gridName.ActiveRow = wrowMatch
                        wrowMatch.Selected = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception
                ' A broken chain, such as a missing row at some level, is reported and the search
                ' returns False.
                gp_ExceptionHandler(ex, True, True)
                gp_FindRow = False
                Exit Function
            End Try

            'find row and select
            gridName.Rows.ColumnFilters(SearchField1).FilterConditions.Add(FilterComparisionOperator.Equals, wstrSearchString)
            ' Flat search: the SearchField1 filter just above narrows band 0 to rows equal to the
            ' recorded value. Nothing here means the value is not a top-level row.
            wrowFoundRow = gridName.Rows.GetRowAtVisibleIndex(0)
            gridName.Rows.ColumnFilters.ClearAllFilters()

            If Not wrowFoundRow Is Nothing Then
                gridName.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(wrowFoundRow)
                gridName.Select()
                gridName.ActiveRow = wrowFoundRow
                gridName.Rows(gridName.Rows.IndexOf(wrowFoundRow)).Selected = True
                If wrowFoundRow.Index <> 0 Then gridName.Rows(0).Selected = False
                Exit Function
            Else
                ' With pSQL the hit may sit one level down, so each top row's first child band is
                ' scanned with a case-insensitive SearchField1 comparison.
                If pSQL <> "" Then
                    For j = 0 To gridName.Rows.Count - 1
                        wintRow = gridName.Rows(j).Index
                        If gridName.Rows(j).HasChild Then
                            For twintFoundRowIndex = 0 To gridName.Rows(j).ChildBands(0).Rows.Count - 1
                                If wstrSearchString.ToUpper = gridName.Rows(j).ChildBands(0).Rows(twintFoundRowIndex).Cells(SearchField1).Value.ToUpper Then
                                    wrowFoundRow = gridName.Rows(j).ChildBands(0).Rows.GetRowAtVisibleIndex(twintFoundRowIndex)
                                    gridName.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(wrowFoundRow)
                                    gridName.ActiveRow = wrowFoundRow
                                    gridName.Select()
                                    gridName.Rows(wintRow).ChildBands(0).Rows(wrowFoundRow.Index).Selected = True
                                    ' Changes the active-row appearance for the whole layout, not
                                    ' only for this row.
                                    gridName.DisplayLayout.Override.ActiveRowAppearance.BackColor = SystemColors.Highlight
                                    gridName.DisplayLayout.Override.ActiveRowAppearance.ForeColor = SystemColors.HighlightText
                                    ' Leaves only the inner scan, so later top rows are still
                                    ' checked.
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            End If

            wdtbDataTable = Nothing
            wrowData = Nothing
            wrowData2 = Nothing

        Catch ex As Exception

            ' Any other failure is reported and the function returns False.
            gp_ExceptionHandler(ex, True, True)
            gp_FindRow = False

        End Try


    End Function

#End Region
End Module
