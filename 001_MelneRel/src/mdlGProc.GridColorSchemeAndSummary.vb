' Applies one visual style to Infragistics grids or combos, builds sum summaries for chosen
' columns of a grid's first band, and swaps the image on a filter toggle button. gp_SetColorScheme
' takes its control as Object and sets properties by late binding, which Option Strict Off allows;
' it styles the layout, then bands 0 through MaxBandNumber, then adds combo-only settings.
' gp_SetGridSummary clears band 0's summaries and rebuilds them from a comma-separated column
' list, choosing a currency or two-decimal format for each. The three methods share no state; only
' gp_ToggleFilterButton reads AppPath.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Data.SqlClient

Partial Module mdlGProc
    ''' <summary>
    ''' ctrl must expose DisplayLayout, UseFlatMode, DrawFilter and UseOsThemes; because it is
    ''' Object, a control lacking any of them fails only at run time.
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal ctrl As Object, Optional ByVal AutoFitColumns As Boolean = False, Optional ByVal DoResize As Boolean = False, Optional ByVal ShowRowSelector As Boolean = True, Optional ByVal isEditable As Boolean = True, Optional ByVal CellHighlight As Short = 10, Optional ByVal MaxBandNumber As Short = 0)

        Dim L_oCol As UltraGridColumn

        Dim L_iIndex As Short

        ctrl.UseFlatMode = DefaultableBoolean.True

        ctrl.DrawFilter = New NoRowBorders_DrawFilter()

        'UPGRADE_WARNING: Couldn't resolve default property of object ctrl.UseOsThemes. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        ctrl.UseOsThemes = DefaultableBoolean.True

        Dim bIsCombo As Boolean = False

        ' The flag is tested only after the With block, where just UltraCombo controls get the
        ' border, casing, display style and back color settings.
        If TypeOf ctrl Is UltraCombo Then
            bIsCombo = True
        End If

        '---------------------------
        With ctrl.DisplayLayout
            .Override.BorderStyleRow = UIElementBorderStyle.None
            .Override.BorderStyleCell = UIElementBorderStyle.None
            .Override.TemplateAddRowAppearance.BackColor = System.Drawing.Color.LightYellow
            ' A read-only grid allows single-row selection only and no cell or column selection.
            ' It forbids adding, deleting and updating, and a click on a cell selects its whole
            ' row.
            If isEditable = False Then
                .Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
                .Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
                .Override.AllowAddNew = AllowAddNew.No

                .Override.AllowDelete = DefaultableBoolean.False

                .Override.AllowUpdate = DefaultableBoolean.False
                .Override.CellClickAction = UltraWinGrid.CellClickAction.RowSelect
            End If
            .Appearance.BackColor = System.Drawing.Color.White
            .Appearance.BackColorDisabled = Color.WhiteSmoke
            .Appearance.FontData.Name = "Verdana"
            .Appearance.FontData.SizeInPoints = 8

            .Override.MinRowHeight = 18
            .Override.DefaultRowHeight = 20

            ' MaxBandNumber is an inclusive upper index used directly on Bands in all three loops,
            ' so it should name an existing band; the default 0 styles only the root band.
            For L_iIndex = 0 To MaxBandNumber
                For Each L_oCol In .Bands(L_iIndex).Columns
                    L_oCol.Header.Appearance.ThemedElementAlpha = Alpha.Transparent
                Next
            Next
            For L_iIndex = 0 To MaxBandNumber
                'UPGRADE_WARNING: Couldn't resolve default property of object (.Bands().Override.HeaderClickAction). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.HeaderClickAction = HeaderClickAction.SortMulti
            Next

            'UPGRADE_WARNING: Couldn't resolve default property of object .UseFixedHeaders. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            .UseFixedHeaders = False
            ' Edited cells get a pale yellow back color and 10-point text, larger than the 8-point
            ' layout font set above.
            If isEditable = True Then
                .Override.EditCellAppearance.BackColor = Color.FromArgb(255, 255, 192)
                .Override.EditCellAppearance.FontData.SizeInPoints = 10
            End If

            ' Alternate rows get a White to GhostWhite narrow horizontal hatch with no gradient.
            ' Ordinary rows stay white with Gainsboro borders.
            For L_iIndex = 0 To MaxBandNumber

                'UPGRADE_WARNING: Couldn't resolve default property of object (.Bands().Override.RowAlternateAppearance.BackColor). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.RowAlternateAppearance.BackColor = Color.White
                'UPGRADE_WARNING: Couldn't resolve default property of object .Bands(L_iIndex).Override.RowAlternateAppearance. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.RowAlternateAppearance.BackColor2 = Color.GhostWhite

                'UPGRADE_WARNING: Couldn't resolve default property of object .Bands(L_iIndex).Override.RowAlternateAppearance. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.RowAlternateAppearance.BackHatchStyle = BackHatchStyle.NarrowHorizontal
                'UPGRADE_WARNING: Couldn't resolve default property of object .Bands(L_iIndex).Override.RowAlternateAppearance. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.RowAlternateAppearance.BorderColor = Color.Transparent
                'UPGRADE_WARNING: Couldn't resolve default property of object .Bands(L_iIndex).Override.RowAppearance. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.RowAppearance.BackColor = Color.White
                'UPGRADE_WARNING: Couldn't resolve default property of object .Bands(L_iIndex).Override.RowAlternateAppearance. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.RowAlternateAppearance.BackGradientStyle = GradientStyle.None
                'UPGRADE_WARNING: Couldn't resolve default property of object .Bands().Override.RowAppearance.BorderColor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Bands(L_iIndex).Override.RowAppearance.BorderColor = Color.Gainsboro

            Next
            ' Row selectors always follow the flag, so the call also turns off any selectors set
            ' earlier.
            If ShowRowSelector = True Then
                .Override.RowSelectors = DefaultableBoolean.True
            Else
                .Override.RowSelectors = DefaultableBoolean.False
            End If

            ' Only the True case sets AutoFitStyle; False leaves the current style as it was.
            If AutoFitColumns = True Then
                'UPGRADE_WARNING: Couldn't resolve default property of object .AutoFitStyle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .AutoFitStyle = UltraWinGrid.AutoFitStyle.ResizeAllColumns
            End If
        End With

        If bIsCombo = True Then
            ctrl.BorderStyle = UIElementBorderStyle.Default
            ctrl.CharacterCasing = CharacterCasing.Normal
            ctrl.DisplayStyle = EmbeddableElementDisplayStyle.Office2007
            ctrl.Appearance.BackColor = System.Drawing.Color.White
        End If
    End Sub
    ''' <summary>
    ''' ColumnList holds column keys of band 0, separated by commas and trimmed before lookup. A key
    ''' not found in the band makes the Columns lookup fail.
    ''' </summary>
    Public Sub gp_SetGridSummary(ByVal ColumnList As String, ByRef pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, Optional ByVal HideSummariesIcon As Boolean = False, Optional ByVal CurrencyColumnList As String = "")
        Dim DetailArray() As String
        Dim CurrencyArray() As String
        Dim SummaryNames As New System.Collections.Generic.List(Of String)
        Dim i As Short
        ' With an empty CurrencyColumnList, CurrencyArray stays Nothing and every summary later
        ' gets the two-decimal format.
        If Not CurrencyColumnList = "" Then
            CurrencyArray = CurrencyColumnList.Split(",")
            If CurrencyArray.Length >= 0 Then
                ' Sorting is needed because Array.BinarySearch below only finds items in a sorted
                ' array. Both calls use the default comparer, so their orders agree.
                Array.Sort(CurrencyArray)
            End If
        End If

        ' Clearing first means repeated calls don't pile up summaries, and summary indices start
        ' at 0 to match SummaryNames.
        pGrid.DisplayLayout.Bands(0).Summaries.Clear()

        With pGrid.DisplayLayout

            ' The footer caption is hidden. Summary values are right-aligned on a khaki-to-white
            ' diagonal gradient.
            .Override.SummaryFooterCaptionVisible = DefaultableBoolean.False
            .Override.SummaryValueAppearance.BackColor = System.Drawing.Color.Khaki
            .Override.SummaryValueAppearance.BackColor2 = System.Drawing.Color.White
            .Override.SummaryValueAppearance.BackGradientStyle = GradientStyle.BackwardDiagonal
            .Override.SummaryValueAppearance.TextHAlign = HAlign.Right

        End With

        DetailArray = ColumnList.Split(",")

        For i = 0 To DetailArray.Length - 1
            ' Hidden columns get neither a summary nor an entry in SummaryNames.
            If pGrid.DisplayLayout.Bands(0).Columns(DetailArray(i).Trim()).Hidden = False Then
                ' With HideSummariesIcon set, the sum is still added; only AllowRowSummaries is
                ' left unset on the column.
                If HideSummariesIcon = False Then
                    pGrid.DisplayLayout.Bands(0).Columns(DetailArray(i).Trim()).AllowRowSummaries = AllowRowSummaries.True
                End If

                pGrid.DisplayLayout.Bands(0).Summaries.Add(SummaryType.Sum, pGrid.DisplayLayout.Bands(0).Columns(DetailArray(i).Trim()))
                ' The untrimmed name is stored, so a currency match needs the same spacing in both
                ' lists. For example, " Amount" from "Qty, Amount" does not equal "Amount".
                SummaryNames.Add(DetailArray(i))
            End If
        Next

        ' Summary i is paired with the ith name that received a summary, so hidden columns are
        ' skipped in the pairing.
        If pGrid.DisplayLayout.Bands(0).Summaries.Count > 0 Then
            For i = 0 To pGrid.DisplayLayout.Bands(0).Summaries.Count - 1
                If Not CurrencyArray Is Nothing Then
                    If CurrencyArray.Length >= 0 Then
                        ' A negative result means the name is not in the list. With CurrencyArray
                        ' {"Amount","Tax"}, "Tax" returns 1 and is formatted as currency in the
                        ' current culture, while "Qty" returns a negative value, so 12.5 shows as
                        ' 12.50.
                        If Array.BinarySearch(CurrencyArray, SummaryNames(i)) < 0 Then
                            pGrid.DisplayLayout.Bands(0).Summaries(i).DisplayFormat = "{0:0.00}"
                        Else
                            pGrid.DisplayLayout.Bands(0).Summaries(i).DisplayFormat = "{0:c}"
                        End If
                    Else
                        pGrid.DisplayLayout.Bands(0).Summaries(i).DisplayFormat = "{0:0.00}"
                    End If
                Else
                    pGrid.DisplayLayout.Bands(0).Summaries(i).DisplayFormat = "{0:0.00}"
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' "U" or "u" sets Tag "&lt;" and the bottom image. Any other value, including an empty string,
    ''' sets Tag "&gt;" and the top image.
    ''' </summary>
    Public Sub gp_ToggleFilterButton(ByRef objButton As System.Windows.Forms.Button, ByVal UpDownValue As String)

        ' Errors are skipped. If FromFile throws, Image keeps oldImage, and the identity check
        ' then stops that image from being disposed while it is still shown.
        On Error Resume Next
        ' The replaced image is kept so it can be disposed once the new one is assigned, which
        ' releases its resources.
        Dim oldImage As System.Drawing.Image = objButton.Image
        ' Select Case
        Select Case UpDownValue
            Case "U", "u"
                objButton.Tag = "<"
                objButton.Image = System.Drawing.Image.FromFile(AppPath & "\Misc\bottom.gif")
                If Not oldImage Is Nothing AndAlso Not objButton.Image Is oldImage Then oldImage.Dispose()
                ' DoEvents processes pending messages so the button can repaint with its new image
                ' before control returns to the caller.
                System.Windows.Forms.Application.DoEvents()
            Case Else
                objButton.Tag = ">"
                objButton.Image = System.Drawing.Image.FromFile(AppPath & "\Misc\top.gif")
                If Not oldImage Is Nothing AndAlso Not objButton.Image Is oldImage Then oldImage.Dispose()
                System.Windows.Forms.Application.DoEvents()
        End Select
    End Sub
End Module
